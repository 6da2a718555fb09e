Imports System.Data.SqlClient
Imports System.IO
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data
Imports System.Drawing.Printing
Imports Microsoft.Reporting.WinForms
Imports System.Drawing
Imports System.Math
Imports System.DirectoryServices
Partial Public Class clsGatePass

    Private intCounter As Integer
#Region "Print Next Month Day Entry GatePasses"

#Region "Company Specific Reports"
    ''' <summary>
    ''' Prints a long duration gate pass.
    ''' </summary>

    Public Sub Print_RENVIVIA_LongDurationGP(ByVal intRowid As Integer, ByVal FormatId As Integer, _
                  ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByRef PrintDoc As System.Drawing.Printing.PrintDocument)


        Dim strErrorDesc As String = ""
        Dim drsTemp As DataView
        Dim fmt As StringFormat
        Dim fmtRight As StringFormat
        ' Base 8-point font for captions and values. The bold values are built from it with New
        ' Font(TextFont, FontStyle.Bold) at each call rather than shared.
        Dim TextFont As Font = New Font("Arial", 8, FontStyle.Regular)
        Dim LeftMargin As Integer = 5
        Dim TopMargin As Integer = 0
        ' Go by how the code uses these values. TopMargin (0) is added to every x coordinate and
        ' LeftMargin (5) only to the starting y. That gives PageWidth = 340 and PageHeight = 394 -
        ' 10 = 384.
        Dim PageWidth As Integer = 340 - 2 * TopMargin
        Dim PageHeight As Integer = 394 - 2 * LeftMargin
        ' Row pitch in pixels. Rows inside a block are drawn at CurrentY + n * CurrentLine, and
        ' CurrentY is moved past the whole block only after its closing rule, so the offsets
        ' within a block must match the advance that follows.
        Dim CurrentLine As Integer = 15
        Dim CurrentY As Integer = 20
        Dim ImageHeight As Short = 100
        Dim ImageWidth As Short = 100
        drsTemp = New DataView
        fmt = New StringFormat
        fmt.LineAlignment = StringAlignment.Near
        fmt.Alignment = StringAlignment.Center

        ' With Far alignment the x passed to DrawString is the right edge of the text. The host
        ' name therefore ends at 340 - 5 = 335, whatever its length.
        fmtRight = New StringFormat
        fmtRight.Alignment = StringAlignment.Far

        Dim StrSql As String = ""
        StrSql = ""

        Try
            ' Left joins keep the pass row even when its visit type, visitor, company, address,
            ' host user or department has no match; those columns then come back null, except
            ' Department, which ISNULL turns into an empty string. tbl_Parameters is listed
            ' without a join condition, so each of its rows pairs with the pass, and only row 0 is
            ' read below. intRowid is appended as integer text.
            StrSql = "Select PR.CompanyLogo,PR.CompanyName,PR.CompanyAddress,TR.GatepassID,TR.IssDate,TR.ValidFrom,TR.ValidUpto,
VM.VisitorPhoto,VM.VisitorName,VM.VisitorPhone,EX.ExtCompanyName as Organization,AD.ExtCompanyAddress as Address,Ad.ExtCompanyCity as City, 
AD.ExtCompanyPhone,TR.Purpose,CT.CategoryName as VisitType,PR.Instructions,US.EmpFullName as EmpToMeet,Isnull(DT.CategoryName,'') as Department ,TR.IssuedPassNo
From tbl_Parameters PR,tbl_GatepassIssue TR left join tbl_categories CT on TR.VisitType = CT.CategoryId and CT.CategoryType = 'Visit Type' 
left join tbl_VisitorMaster VM on TR.VisitorId=VM.VisitorId 
left join tbl_ExternalCompany EX on EX.ExtCompanyId = TR.CompanyId 
left join tbl_CompanyAddresses AD on AD.ExtCompanyId  = TR.CompanyId and TR.CompanyAddId = AD.AddressId 
Left join tbl_Users US on TR.MainEmpToMeet = US.UserId 
left join tbl_Categories DT on DT.CategoryId = Us.DepartmentID and DT.CategoryType='Department' 
Where TR.GatepassID = " & intRowid


            ' Only the first table of the returned set is used, through its default view, so
            ' drsTemp(0) is the first matching row.
            drsTemp = clsFuncObj.GetDataset(StrSql).Tables(0).DefaultView

            ' Zero rows means no pass with this GatepassID. Nothing is drawn on the page, and a
            ' fixed 'Data Reader Has no Rows' entry is written to tbl_ErrorLog instead.
            If drsTemp.Table.Rows.Count > 0 Then
                ' The first row starts at y = 5 + 45 = 50.
                CurrentY = LeftMargin + 45


                ' Each field row draws its colon at x = 95 and hands PrintField the positions x =
                ' 2 and x = 100 on the same y, along with FormatId and the field number.
                e.Graphics.DrawString(":", TextFont, Brushes.Black, TopMargin + 95, CurrentY)
                ' Header pass number, unpadded, for example GatepassID 42 with IssuedPassNo 7
                ' gives "P42 - 7"; the barcode text further down pads the ID to five digits.
                PrintField(FormatId, Fields.GatePassNo, 1, "P" & drsTemp(0).Item("GatepassID").ToString() & " - " & drsTemp(0).Item("IssuedPassNo").ToString(), New Font(TextFont, FontStyle.Bold), e, TopMargin + 2, CurrentY, TopMargin + 100, CurrentY, 0, 0, True, False, 0, 0)

                ' Second column of the header row: colon at x = 210, positions 160 and 215, same y
                ' as the pass number.
                e.Graphics.DrawString(":", TextFont, Brushes.Black, TopMargin + 210, CurrentY)
                ' CDate throws on a null IssDate, which sends control to the Catch block and stops
                ' the rest of the pass from drawing.
                PrintField(FormatId, Fields.IssueDate, 1, Format(CDate(drsTemp(0).Item("IssDate")), "dd/MM/yyyy"), New Font(TextFont, FontStyle.Bold), e, TopMargin + 160, CurrentY, TopMargin + 215, CurrentY, 0, 0, True, False, 0, 0)

                ' Full-width rule from x = 0 to 340 at y = 50 + 15 = 65 closes the header block.
                e.Graphics.DrawLine(Pens.Black, TopMargin, CurrentY + 1 * CurrentLine, TopMargin + PageWidth, CurrentY + 1 * CurrentLine)

                ' Next block starts at 65 + 3 = 68, leaving a small gap below the rule.
                CurrentY = CurrentY + 1 * CurrentLine + 3

                e.Graphics.DrawString(":", TextFont, Brushes.Black, TopMargin + 95, CurrentY)
                ' Name and organization are passed a 125 by 12 area, one line high, unlike the
                ' address below.
                PrintField(FormatId, Fields.PersonName, 4, drsTemp(0).Item("VisitorName").ToString(), New Font(TextFont, FontStyle.Bold), e, TopMargin + 2, CurrentY, TopMargin + 100, CurrentY, 125, 12, True, False, 0, 0)

                ' The photo is optional; when the column is null the text rows still print and the
                ' right side stays empty.
                If Not IsDBNull(drsTemp(0).Item("VisitorPhoto")) Then
                    Dim arrImage() As Byte = CType(drsTemp(0).Item("VisitorPhoto"), Byte())
                    ' The MemoryStream must stay open until PrintField has drawn the image,
                    ' because an Image built from a stream reads from that stream; it is closed
                    ' only after the call returns.
                    Dim ms As MemoryStream = New MemoryStream(arrImage)
                    ' The 100 by 100 photo sits flush with the right edge: x = 340 - 100 - 1 =
                    ' 239, y = 68 + 2 = 70.
                    Dim imgPhoto As System.Drawing.Image = System.Drawing.Image.FromStream(ms)
                    PrintField(FormatId, Fields.VisitorPhoto, 2, imgPhoto, TextFont, e, TopMargin + PageWidth - ImageWidth - 1, CurrentY + 2, TopMargin + PageWidth - ImageWidth - 2, CurrentY + 2, ImageWidth, ImageHeight, False, True, 0, 0)
                    imgPhoto.Dispose()
                    ms.Close()
                End If

                e.Graphics.DrawString(":", TextFont, Brushes.Black, TopMargin + 95, CurrentY + 1 * CurrentLine)
                PrintField(FormatId, Fields.Organization, 4, drsTemp(0).Item("Organization").ToString(), New Font(TextFont, FontStyle.Bold), e, TopMargin + 2, CurrentY + 1 * CurrentLine, TopMargin + 100, CurrentY + 1 * CurrentLine, 125, 12, True, False, 0, 0)

                Dim strComma As String = ""
                ' The separator is ", " only when both Address and City are non-empty, otherwise a
                ' single space. For example, Address "12 Main Rd" with an empty City prints "12
                ' Main Rd ".
                strComma = IIf(drsTemp(0).Item("Address").ToString <> "" And drsTemp(0).Item("City").ToString <> "", ", ", " ")

                e.Graphics.DrawString(":", TextFont, Brushes.Black, TopMargin + 95, CurrentY + 2 * CurrentLine)
                ' The address gets a 125 by 55 area starting at y = 68 + 30 = 98, taller than the
                ' one-line fields above.
                PrintField(FormatId, Fields.Address, 4, drsTemp(0).Item("Address").ToString & strComma & drsTemp(0).Item("City").ToString, TextFont, e, TopMargin + 2, CurrentY + 2 * CurrentLine, TopMargin + 100, CurrentY + 2 * CurrentLine, 125, 55, True, False, 0, 0)

                ' Advances past the name, organization and address rows plus 40 for the address
                ' area: 68 + 45 + 40 = 153.
                CurrentY = CurrentY + 3 * CurrentLine + 40

                e.Graphics.DrawString(":", TextFont, Brushes.Black, TopMargin + 95, CurrentY)
                PrintField(FormatId, Fields.Telephone, 1, drsTemp(0).Item("ExtCompanyPhone").ToString, TextFont, e, TopMargin + 2, CurrentY, TopMargin + 100, CurrentY, 0, 0, True, False, 0, 0)

                e.Graphics.DrawString(":", TextFont, Brushes.Black, TopMargin + 95, CurrentY + 1 * CurrentLine)
                PrintField(FormatId, Fields.VisitType, 1, drsTemp(0).Item("VisitType").ToString, TextFont, e, TopMargin + 2, CurrentY + 1 * CurrentLine, TopMargin + 100, CurrentY + 1 * CurrentLine, 0, 0, True, False, 0, 0)

                ' Rule at 153 + 30 = 183 under phone and visit type.
                e.Graphics.DrawLine(Pens.Black, TopMargin, CurrentY + 2 * CurrentLine, TopMargin + PageWidth, CurrentY + 2 * CurrentLine)

                ' Host block starts at 183 + 3 = 186.
                CurrentY = CurrentY + 2 * CurrentLine + 3

                e.Graphics.DrawString(":", TextFont, Brushes.Black, TopMargin + 95, CurrentY)
                ' EmpToMeet is passed through ToString, like most other fields, so a missing host
                ' prints an empty name.
                PrintField(FormatId, Fields.ToMeet, 1, drsTemp(0).Item("EmpToMeet").ToString, New Font(TextFont, FontStyle.Bold), e, TopMargin + 2, CurrentY, TopMargin + 100, CurrentY, 0, 0, True, False, 0, 0)

                e.Graphics.DrawString(":", TextFont, Brushes.Black, TopMargin + 95, CurrentY + 1 * CurrentLine)
                ' Department is never null here, because of the ISNULL in the query.
                PrintField(FormatId, Fields.Department, 1, drsTemp(0).Item("Department"), TextFont, e, TopMargin + 2, CurrentY + 1 * CurrentLine, TopMargin + 100, CurrentY + 1 * CurrentLine, 0, 0, True, False, 0, 0)

                e.Graphics.DrawString(":", TextFont, Brushes.Black, TopMargin + 95, CurrentY + 2 * CurrentLine)
                PrintField(FormatId, Fields.Purpose, 1, drsTemp(0).Item("Purpose").ToString, TextFont, e, TopMargin + 2, CurrentY + 2 * CurrentLine, TopMargin + 100, CurrentY + 2 * CurrentLine, 0, 0, True, False, 0, 0)

                ' The validity row at y = 186 + 45 = 231 has its caption drawn directly. Its
                ' PrintField call passes False where the rows above pass True.
                e.Graphics.DrawString("Pass Validity", TextFont, Brushes.Black, TopMargin + 2, CurrentY + 3 * CurrentLine)
                e.Graphics.DrawString(":", TextFont, Brushes.Black, TopMargin + 95, CurrentY + 3 * CurrentLine)
                ' Both dates use dd/MM/yyyy and are joined as "From <date>  To <date>" with two
                ' spaces before "To".
                PrintField(FormatId, 3, 1, "From " & Format(drsTemp(0).Item("ValidFrom"), "dd/MM/yyyy") & "  To " & Format(drsTemp(0).Item("ValidUpto"), "dd/MM/yyyy"), TextFont, e, TopMargin + 2, CurrentY + 3 * CurrentLine, TopMargin + 100, CurrentY + 3 * CurrentLine, 0, 0, False, False, 0, 0)

                ' Rule at 186 + 60 = 246 closes the host and validity block.
                e.Graphics.DrawLine(Pens.Black, TopMargin, CurrentY + 4 * CurrentLine, TopMargin + PageWidth, CurrentY + 4 * CurrentLine)

                ' Signature block starts at 246 + 10 = 256, so the caption row below falls at 271.
                CurrentY = CurrentY + 4 * CurrentLine + 10

                ' Visitor caption on the left at x = 2; the host's name in parentheses goes on the
                ' same row at the right edge.
                PrintField(FormatId, 15, 1, "(Visitor Sign.)", TextFont, e, TopMargin + 2, CurrentY + CurrentLine, TopMargin + 2, CurrentY + CurrentLine, 0, 0, False, False, 0, 0)

                e.Graphics.DrawString("(" & drsTemp(0).Item("EmpToMeet") & ")", TextFont, Brushes.Black, TopMargin + PageWidth - 5, CurrentY + CurrentLine, fmtRight)

                ' Rule at 256 + 30 = 286 under the signature captions.
                e.Graphics.DrawLine(Pens.Black, TopMargin, CurrentY + 2 * CurrentLine, TopMargin + PageWidth, CurrentY + 2 * CurrentLine)

                ' Barcode row starts at 286 + 5 = 291.
                CurrentY = CurrentY + 2 * CurrentLine + 5

                Dim gpno As String = drsTemp(0).Item("GatepassID").ToString()
                ' Barcode text pads the ID to five digits and wraps the whole value in asterisks.
                ' For example, ID 42 and IssuedPassNo 7 give "*P00042 - 7*".
                gpno = "*P" + gpno.PadLeft(5, "0") + " - " + drsTemp(0).Item("IssuedPassNo").ToString() + "*"
                ' The barcode line uses a 7-point font, with its second position at x = 0 + (340 /
                ' 2 - 70) = 100.
                PrintField(FormatId, Fields.Barcode, 3, gpno, New Font("Arial", 7, FontStyle.Regular), e, TopMargin + 2, CurrentY, TopMargin + ((PageWidth / 2) - 70), CurrentY, 0, 0, False, True, 0, 0)

                ' The view is disposed only on the path that printed.
                drsTemp.Dispose()
            Else
                'no data found
                clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime().ToString("MM/dd/yyyy hh:mm tt") & "'," & myUserId & "," & intRowid & ",'Printing the Gate Pass Header','Data Reader Has no Rows','PrintGatePass Procedure','Check code for printing the Header in gate pass','" & _
                        System.Net.Dns.GetHostByName(System.Net.Dns.GetHostName()).AddressList(0).ToString() & "')")
            End If

        Catch ex As Exception
            ' The message box is shown before the log insert, so the user sees the error even if
            ' the insert itself fails. Single quotes in the message and stack trace are doubled to
            ' keep the SQL string literals intact. The row records server time, user, pass ID and
            ' the first address resolved for this machine's host name.
            MsgBox(ex.Message, MsgBoxStyle.Critical, strGlbApplicationName)
            clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime().ToString("MM/dd/yyyy hh:mm tt") & "'," & myUserId & "," & intRowid & ",'Printing the Gate Pass Header','" & Replace(ex.Message, "'", "''") & "','PrintGatePass Procedure','" & Replace(ex.StackTrace, "'", "''") & "','" & _
                   System.Net.Dns.GetHostByName(System.Net.Dns.GetHostName()).AddressList(0).ToString() & "')")
        End Try
    End Sub

    ''' <summary>
    ''' Prints a long duration gate pass with the security officer's signature.
    ''' </summary>

    Public Sub Print_DRABELIA_LongDurationGP(ByVal intRowid As Integer, ByVal FormatId As Integer, _
                  ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByRef PrintDoc As System.Drawing.Printing.PrintDocument)


        Dim strErrorDesc As String = ""
        Dim drsTemp As DataView
        Dim fmt As StringFormat
        Dim TextFont As Font = New Font("Arial", 8, FontStyle.Regular)
        ' Smaller font used only for the host's designation and department line under the
        ' signature captions.
        Dim TextFont7 As Font = New Font("Arial", 7, FontStyle.Regular)
        Dim LeftMargin As Integer = 5
        Dim TopMargin As Integer = 0
        Dim PageWidth As Integer = 340 - 2 * TopMargin
        Dim PageHeight As Integer = 394 - 2 * LeftMargin
        Dim CurrentLine As Integer = 15
        Dim CurrentY As Integer = 20
        Dim ImageHeight As Short = 100
        Dim ImageWidth As Short = 100
        drsTemp = New DataView
        fmt = New StringFormat
        fmt.LineAlignment = StringAlignment.Near
        ' Centered format, used only for the designation line, so that line centers on its x
        ' coordinate.
        fmt.Alignment = StringAlignment.Center

        Dim fmtRight As New StringFormat
        fmtRight.Alignment = StringAlignment.Far

        Dim StrSql As String = ""
        StrSql = ""

        Try
            ' Same query as the other layout plus the host's designation, through a left join on
            ' Designation categories (null when none matches), and Remarks, which is not printed.
            StrSql = "Select PR.CompanyLogo,PR.CompanyName,PR.CompanyAddress,TR.GatepassID,TR.IssDate,TR.ValidFrom,TR.ValidUpto,
VM.VisitorPhoto,VM.VisitorName,VM.VisitorPhone,EX.ExtCompanyName as Organization,AD.ExtCompanyAddress as Address,Ad.ExtCompanyCity as City, 
AD.ExtCompanyPhone,TR.Purpose,CT.CategoryName as VisitType,PR.Instructions,US.EmpFullName as EmpToMeet,Isnull(DT.CategoryName,'') as Department ,TR.IssuedPassNo
, DS.CategoryName as Designation, Remarks From tbl_Parameters PR,tbl_GatepassIssue TR left join tbl_categories CT on TR.VisitType = CT.CategoryId and CT.CategoryType = 'Visit Type' 
left join tbl_VisitorMaster VM on TR.VisitorId=VM.VisitorId 
left join tbl_ExternalCompany EX on EX.ExtCompanyId = TR.CompanyId 
left join tbl_CompanyAddresses AD on AD.ExtCompanyId  = TR.CompanyId and TR.CompanyAddId = AD.AddressId 
Left join tbl_Users US on TR.MainEmpToMeet = US.UserId 
left join tbl_Categories DT on DT.CategoryId = Us.DepartmentID and DT.CategoryType='Department' 
left join tbl_Categories DS on DS.CategoryId = US.DesignationID and DS.CategoryType='Designation' 
Where TR.GatepassID = " & intRowid


            drsTemp = clsFuncObj.GetDataset(StrSql).Tables(0).DefaultView

            If drsTemp.Table.Rows.Count > 0 Then
                ' Everything from here down to the validity rule draws the same fields at the same
                ' positions as the other layout; only the signature row and the barcode position
                ' differ.
                CurrentY = LeftMargin + 45


                e.Graphics.DrawString(":", TextFont, Brushes.Black, TopMargin + 95, CurrentY)
                PrintField(FormatId, Fields.GatePassNo, 1, "P" & drsTemp(0).Item("GatepassID").ToString() & " - " & drsTemp(0).Item("IssuedPassNo").ToString(), New Font(TextFont, FontStyle.Bold), e, TopMargin + 2, CurrentY, TopMargin + 100, CurrentY, 0, 0, True, False, 0, 0)

                e.Graphics.DrawString(":", TextFont, Brushes.Black, TopMargin + 210, CurrentY)
                PrintField(FormatId, Fields.IssueDate, 1, Format(CDate(drsTemp(0).Item("IssDate")), "dd/MM/yyyy"), New Font(TextFont, FontStyle.Bold), e, TopMargin + 160, CurrentY, TopMargin + 215, CurrentY, 0, 0, True, False, 0, 0)

                e.Graphics.DrawLine(Pens.Black, TopMargin, CurrentY + 1 * CurrentLine, TopMargin + PageWidth, CurrentY + 1 * CurrentLine)

                CurrentY = CurrentY + 1 * CurrentLine + 3

                e.Graphics.DrawString(":", TextFont, Brushes.Black, TopMargin + 95, CurrentY)
                PrintField(FormatId, Fields.PersonName, 4, drsTemp(0).Item("VisitorName").ToString(), New Font(TextFont, FontStyle.Bold), e, TopMargin + 2, CurrentY, TopMargin + 100, CurrentY, 125, 12, True, False, 0, 0)

                If Not IsDBNull(drsTemp(0).Item("VisitorPhoto")) Then
                    Dim arrImage() As Byte = CType(drsTemp(0).Item("VisitorPhoto"), Byte())
                    Dim ms As MemoryStream = New MemoryStream(arrImage)
                    Dim imgPhoto As System.Drawing.Image = System.Drawing.Image.FromStream(ms)
                    PrintField(FormatId, Fields.VisitorPhoto, 2, imgPhoto, TextFont, e, TopMargin + PageWidth - ImageWidth - 1, CurrentY + 2, TopMargin + PageWidth - ImageWidth - 2, CurrentY + 2, ImageWidth, ImageHeight, False, True, 0, 0)
                    imgPhoto.Dispose()
                    ms.Close()
                End If

                e.Graphics.DrawString(":", TextFont, Brushes.Black, TopMargin + 95, CurrentY + 1 * CurrentLine)
                PrintField(FormatId, Fields.Organization, 4, drsTemp(0).Item("Organization").ToString(), New Font(TextFont, FontStyle.Bold), e, TopMargin + 2, CurrentY + 1 * CurrentLine, TopMargin + 100, CurrentY + 1 * CurrentLine, 125, 12, True, False, 0, 0)

                Dim strComma As String = ""
                strComma = IIf(drsTemp(0).Item("Address").ToString <> "" And drsTemp(0).Item("City").ToString <> "", ", ", " ")

                e.Graphics.DrawString(":", TextFont, Brushes.Black, TopMargin + 95, CurrentY + 2 * CurrentLine)
                PrintField(FormatId, Fields.Address, 4, drsTemp(0).Item("Address").ToString & strComma & drsTemp(0).Item("City").ToString, TextFont, e, TopMargin + 2, CurrentY + 2 * CurrentLine, TopMargin + 100, CurrentY + 2 * CurrentLine, 125, 55, True, False, 0, 0)

                CurrentY = CurrentY + 3 * CurrentLine + 40

                e.Graphics.DrawString(":", TextFont, Brushes.Black, TopMargin + 95, CurrentY)
                PrintField(FormatId, Fields.Telephone, 1, drsTemp(0).Item("ExtCompanyPhone").ToString, TextFont, e, TopMargin + 2, CurrentY, TopMargin + 100, CurrentY, 0, 0, True, False, 0, 0)

                e.Graphics.DrawString(":", TextFont, Brushes.Black, TopMargin + 95, CurrentY + 1 * CurrentLine)
                PrintField(FormatId, Fields.VisitType, 1, drsTemp(0).Item("VisitType").ToString, TextFont, e, TopMargin + 2, CurrentY + 1 * CurrentLine, TopMargin + 100, CurrentY + 1 * CurrentLine, 0, 0, True, False, 0, 0)

                e.Graphics.DrawLine(Pens.Black, TopMargin, CurrentY + 2 * CurrentLine, TopMargin + PageWidth, CurrentY + 2 * CurrentLine)

                CurrentY = CurrentY + 2 * CurrentLine + 3

                e.Graphics.DrawString(":", TextFont, Brushes.Black, TopMargin + 95, CurrentY)
                PrintField(FormatId, Fields.ToMeet, 1, drsTemp(0).Item("EmpToMeet").ToString, New Font(TextFont, FontStyle.Bold), e, TopMargin + 2, CurrentY, TopMargin + 100, CurrentY, 0, 0, True, False, 0, 0)

                e.Graphics.DrawString(":", TextFont, Brushes.Black, TopMargin + 95, CurrentY + 1 * CurrentLine)
                PrintField(FormatId, Fields.Department, 1, drsTemp(0).Item("Department"), TextFont, e, TopMargin + 2, CurrentY + 1 * CurrentLine, TopMargin + 100, CurrentY + 1 * CurrentLine, 0, 0, True, False, 0, 0)

                e.Graphics.DrawString(":", TextFont, Brushes.Black, TopMargin + 95, CurrentY + 2 * CurrentLine)
                PrintField(FormatId, Fields.Purpose, 1, drsTemp(0).Item("Purpose").ToString, TextFont, e, TopMargin + 2, CurrentY + 2 * CurrentLine, TopMargin + 100, CurrentY + 2 * CurrentLine, 0, 0, True, False, 0, 0)

                e.Graphics.DrawString("Pass Validity", TextFont, Brushes.Black, TopMargin + 2, CurrentY + 3 * CurrentLine)
                e.Graphics.DrawString(":", TextFont, Brushes.Black, TopMargin + 95, CurrentY + 3 * CurrentLine)
                PrintField(FormatId, 3, 1, "From " & Format(drsTemp(0).Item("ValidFrom"), "dd/MM/yyyy") & "  To " & Format(drsTemp(0).Item("ValidUpto"), "dd/MM/yyyy"), TextFont, e, TopMargin + 2, CurrentY + 3 * CurrentLine, TopMargin + 100, CurrentY + 3 * CurrentLine, 0, 0, False, False, 0, 0)

                e.Graphics.DrawLine(Pens.Black, TopMargin, CurrentY + 4 * CurrentLine, TopMargin + PageWidth, CurrentY + 4 * CurrentLine)

                CurrentY = CurrentY + 4 * CurrentLine + 10

                ' The caption's second position is raised 7 pixels, to y = 264, so it lines up
                ' with the three captions of this row.
                PrintField(FormatId, 15, 1, "(Visitor Sign.)", TextFont, e, TopMargin + 2, CurrentY + CurrentLine, TopMargin + 2, CurrentY + CurrentLine - 7, 0, 0, False, False, 0, 0)

                ' Three captions share this row. The host name is right-aligned to end at x = 340
                ' / 2 + 45 = 215, the middle column, leaving the right side free for the officer
                ' caption.
                e.Graphics.DrawString("(" & drsTemp(0).Item("EmpToMeet") & ")", TextFont, Brushes.Black, TopMargin + (PageWidth / 2) + 45, CurrentY + CurrentLine - 7, fmtRight)
                ' The security officer's caption is right-aligned at x = 335, the same edge the
                ' other layout uses for the host name.
                e.Graphics.DrawString("(Commandant-CISF)", TextFont, Brushes.Black, TopMargin + PageWidth - 5, CurrentY + CurrentLine - 7, fmtRight)
                ' The second line sits 10 pixels below the captions at y = 274, centered on x =
                ' 168. A null Designation prints only the Department; otherwise the text is
                ' "<designation> , <department>".
                e.Graphics.DrawString(IIf(IsDBNull(drsTemp(0).Item("Designation")), "", drsTemp(0).Item("Designation") & " , ") & drsTemp(0).Item("Department"), TextFont7, Brushes.Black, TopMargin + (PageWidth / 2) - 2, CurrentY + CurrentLine + 3, fmt)
                e.Graphics.DrawLine(Pens.Black, TopMargin, CurrentY + 2 * CurrentLine, TopMargin + PageWidth, CurrentY + 2 * CurrentLine)

                CurrentY = CurrentY + 2 * CurrentLine + 5

                Dim gpno As String = drsTemp(0).Item("GatepassID").ToString()
                gpno = "*P" + gpno.PadLeft(5, "0") + " - " + drsTemp(0).Item("IssuedPassNo").ToString() + "*"
                ' The barcode line moves 20 pixels left of the other layout: x = 170 - 90 = 80.
                PrintField(FormatId, Fields.Barcode, 3, gpno, New Font("Arial", 7, FontStyle.Regular), e, TopMargin + 2, CurrentY, TopMargin + ((PageWidth / 2) - 90), CurrentY, 0, 0, False, True, 0, 0)

                drsTemp.Dispose()
            Else
                'no data found
                clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime().ToString("MM/dd/yyyy hh:mm tt") & "'," & myUserId & "," & intRowid & ",'Printing the Gate Pass Header','Data Reader Has no Rows','PrintGatePass Procedure','Check code for printing the Header in gate pass','" & _
                        System.Net.Dns.GetHostByName(System.Net.Dns.GetHostName()).AddressList(0).ToString() & "')")
            End If

        Catch ex As Exception
            ' Same failure handling as the other layout. The log row uses the same step text and
            ' procedure name, so tbl_ErrorLog entries from the two layouts look alike.
            MsgBox(ex.Message, MsgBoxStyle.Critical, strGlbApplicationName)
            clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime().ToString("MM/dd/yyyy hh:mm tt") & "'," & myUserId & "," & intRowid & ",'Printing the Gate Pass Header','" & Replace(ex.Message, "'", "''") & "','PrintGatePass Procedure','" & Replace(ex.StackTrace, "'", "''") & "','" & _
                   System.Net.Dns.GetHostByName(System.Net.Dns.GetHostName()).AddressList(0).ToString() & "')")
        End Try
    End Sub


#End Region


#End Region


End Class
