#Region "Imports"
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports System.Data.OleDb
Imports System.IO
Imports System.Net.Mail
#End Region

Partial Public Class clsGatePass

#Region "Declarations"

#End Region

#Region "Print LongDuration GP With Logo"
    ''' <summary>
    ''' Draws a 340-wide bordered layout onto e.Graphics for the pass whose GatepassID is intRowid.
    ''' Each data field goes through PrintField with FormatId and a field number, while colons,
    ''' separator lines and footer captions are drawn directly. Rows are placed by advancing row0 in
    ''' steps of Rectheight (15), so moving a block means changing the row0 arithmetic that follows
    ''' it, not a single coordinate.
    ''' </summary>
    Public Sub Print_DRABELIA_LongDurationGP_WithLogo(ByVal intRowid As Integer, ByVal FormatId As Integer, ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByRef PrintDoc As System.Drawing.Printing.PrintDocument)
        Dim strPrintString As String = ""
        Dim FieldFont As New Font("Arial", 8, FontStyle.Regular)
        Dim FieldFont1 As New Font("Arial", 7, FontStyle.Regular)
        Dim FieldFont2 As New Font("Arial", 7, FontStyle.Regular)
        Dim marginLeft As Integer
        Dim marginTop As Integer

        marginTop = 5 ' to move down vertically
        marginLeft = 0 ' to move to right horizontally
        ' With marginLeft 0 and marginTop 5, DW is 340 and DH is 384, so the border below is drawn
        ' at (1, 1) with a size of 340 by 380.
        Dim DW As Integer = 340 - (marginLeft * 2)
        Dim DH As Integer = 394 - (marginTop * 2)
        Dim Rectheight As Integer = 15
        Dim columnWidth As Integer
        Dim rowHight As Integer
        ' Starts at 20 but is reset to marginTop + 45 before its first use; after that it tracks
        ' the top of the current block.
        Dim row0 As Integer = 20
        Dim PhotoWidth As Short = 100
        Dim PhotoLength As Short = 100

        Dim strSQLQueryString As String
        Dim ErrorFlag As Boolean
        Dim dvTempData As New DataView

        'Draw rectanglular box by using DrawRectangle
        e.Graphics.DrawRectangle(New Pen(Brushes.Black), marginLeft + 1, marginTop - 4, DW, DH - 4)

        ' The centred format places the company address, the host name and the designation line;
        ' the Far format right-aligns the last footer caption so that its right edge sits at the
        ' given x.
        Dim stringFormat As New StringFormat()
        stringFormat.LineAlignment = StringAlignment.Near
        stringFormat.Alignment = StringAlignment.Center
        Dim stringFormat1 As New StringFormat()
        stringFormat1.Alignment = StringAlignment.Far

        Dim ImgData As Byte()
        strSQLQueryString = ""
        Try
            ' Pairs the pass with every row of tbl_Parameters, because that table is listed
            ' without a join condition. The lookups are left-joined, so a missing visitor,
            ' company, address, user or category yields nulls instead of dropping the pass.
            ' Department is turned into an empty string when null; the other lookups are not.
            strSQLQueryString = "Select PR.CompanyLogo,PR.CompanyName,PR.CompanyAddress,TR.GatepassID,TR.IssDate,TR.ValidFrom,TR.ValidUpto," & vbLf _
                & "VM.VisitorPhoto,VM.VisitorName,VM.VisitorPhone,EX.ExtCompanyName as Organization,AD.ExtCompanyAddress as Address,Ad.ExtCompanyCity as City, " & vbLf _
                & "AD.ExtCompanyPhone,TR.Purpose,CT.CategoryName as VisitType,PR.Instructions,US.EmpFullName as EmpToMeet,Isnull(DT.CategoryName,'') as Department ,TR.IssuedPassNo" & vbLf _
                & ", DS.CategoryName as Designation, Remarks From tbl_Parameters PR,tbl_GatepassIssue TR left join tbl_categories CT on TR.VisitType = CT.CategoryId and CT.CategoryType = 'Visit Type' " & vbLf _
                & "left join tbl_VisitorMaster VM on TR.VisitorId=VM.VisitorId " & vbLf _
                & "left join tbl_ExternalCompany EX on EX.ExtCompanyId = TR.CompanyId " & vbLf _
                & "left join tbl_CompanyAddresses AD on AD.ExtCompanyId  = TR.CompanyId and TR.CompanyAddId = AD.AddressId " & vbLf _
                & "Left join tbl_Users US on TR.MainEmpToMeet = US.UserId " & vbLf _
                & "left join tbl_Categories DT on DT.CategoryId = Us.DepartmentID and DT.CategoryType='Department' " & vbLf _
                & "left join tbl_Categories DS on DS.CategoryId = US.DesignationID and DS.CategoryType='Designation' " & vbLf _
                & "Where TR.GatepassID = " & intRowid

            ' The row count is read from the view's underlying table, and only row 0 is ever
            ' drawn, so any extra rows the query returns are ignored.
            dvTempData = clsFuncObj.GetDataset(strSQLQueryString).Tables(0).DefaultView

            If dvTempData.Table.Rows.Count > 0 Then

                'To Print Company Logo
                If Not IsDBNull(dvTempData(0)("CompanyLogo")) Then
                    ' The logo bytes are decoded by Image.FromStream and drawn at (5, 2), scaled
                    ' to 50 by 50, to the left of the company name, which starts at x 105.
                    ImgData = dvTempData(0)("CompanyLogo")
                    Using ms As New MemoryStream(ImgData)
                        Using imgLogo As Image = Image.FromStream(ms)
                            e.Graphics.DrawImage(imgLogo, marginLeft + 5, marginTop + 2 - 5, 50, 50)
                        End Using
                    End Using
                End If

                'To Print CompanyName
                e.Graphics.DrawString(dvTempData(0)("CompanyName").ToString, New Font("Arial", 13, FontStyle.Bold), Brushes.Black, New RectangleF(marginLeft + 105, marginTop - 4, DW - 88, 18))

                'To Print CompanyAddress
                e.Graphics.DrawString(dvTempData(0)("CompanyAddress").ToString, FieldFont1, Brushes.Black, New RectangleF(marginLeft + 60, marginTop + Rectheight - 2, DW - 112, 34), stringFormat)

                'Print "GatePass No and Date
                row0 = marginTop + 45
                ' With marginTop 5 this row sits at y 50; the colons at x 95 separate the labels
                ' from the values, which PrintField is given at x 100.
                e.Graphics.DrawString(":", FieldFont, Brushes.Black, marginLeft + 95, row0)
                ' Shows the ID unpadded: GatepassID 42 with IssuedPassNo 3 gives "P42 - 3", while
                ' the barcode below pads the same ID to five digits.
                PrintField(FormatId, Fields.GatePassNo, 1, "P" & dvTempData(0)("GatepassID").ToString & " - " & dvTempData(0)("IssuedPassNo").ToString, New Font(FieldFont, FontStyle.Bold), e, marginLeft + 2, row0, marginLeft + 100, row0, 0, 0, True, False, 0, 0)

                e.Graphics.DrawString(":", FieldFont, Brushes.Black, marginLeft + 210, row0)
                ' CDate throws on a null IssDate, which sends control to the Catch block, so the
                ' rest of the pass is not drawn and the error is logged.
                PrintField(FormatId, Fields.IssueDate, 1, Format(CDate(dvTempData(0)("IssDate")), "dd/MM/yyyy"), New Font(FieldFont, FontStyle.Bold), e, marginLeft + 160, row0, marginLeft + 215, row0, 0, 0, True, False, 0, 0)

                ' The separator is at y 65, one Rectheight under the pass-number row; the visitor
                ' block then starts three units lower, at 68.
                e.Graphics.DrawLine(New Pen(Brushes.Black), marginLeft + 1, row0 + (1 * Rectheight), marginLeft + DW, row0 + (1 * Rectheight))

                'Print "VisitorName" & Photo
                row0 = row0 + (1 * Rectheight) + 3
                e.Graphics.DrawString(":", FieldFont, Brushes.Black, marginLeft + 95, row0)
                PrintField(FormatId, Fields.PersonName, 4, dvTempData(0)("VisitorName").ToString, New Font(FieldFont, FontStyle.Bold), e, marginLeft + 2, row0, marginLeft + 100, row0, 125, 12, True, False, 0, 0)

                ' Without a photo nothing fills the right-hand area, and the rows keep their
                ' positions.
                If Not IsDBNull(dvTempData(0)("VisitorPhoto")) Then
                    'Visitor's photo
                    ImgData = dvTempData(0)("VisitorPhoto")
                    Dim ms As New MemoryStream(ImgData)
                    ' The photo is right-aligned inside the border: x is 340 - 100 - 1 = 239 and y
                    ' is 70, and its 100 by 100 box covers the right side of the rows down to y
                    ' 170.
                    Using imgPhoto As Image = Image.FromStream(ms)
                        PrintField(FormatId, Fields.VisitorPhoto, 2, imgPhoto, FieldFont, e, marginLeft + DW - PhotoWidth - 1, row0 + 2, marginLeft + DW - PhotoWidth - 2, row0 + 2, PhotoWidth, PhotoLength, False, True, 0, 0)
                    End Using
                    ' An image from Image.FromStream needs its stream open while it is used, so
                    ' the stream is closed only after PrintField has returned.
                    ms.Close()
                End If

                'Print Organization
                e.Graphics.DrawString(":", FieldFont, Brushes.Black, marginLeft + 95, row0 + (1 * Rectheight))
                PrintField(FormatId, Fields.Organization, 4, dvTempData(0)("Organization").ToString, New Font(FieldFont, FontStyle.Bold), e, marginLeft + 2, row0 + (1 * Rectheight), marginLeft + 100, row0 + (1 * Rectheight), 125, 12, True, False, 0, 0)

                'Print Address
                Dim strComma As String = ""
                ' IIf evaluates both sides. The comma is used only when both parts are non-empty,
                ' so Address "X" and City "Y" print "X, Y", while an empty City prints "X " with a
                ' single space.
                strComma = IIf(dvTempData(0)("Address").ToString <> "" And dvTempData(0)("City").ToString <> "", ", ", " ")
                e.Graphics.DrawString(":", FieldFont, Brushes.Black, marginLeft + 95, row0 + (2 * Rectheight))
                ' The address gets a 125 by 55 area starting at y 98, so wrapped lines can run
                ' down to y 153, which is where the phone row begins.
                PrintField(FormatId, Fields.Address, 4, dvTempData(0)("Address").ToString & strComma & dvTempData(0)("City").ToString, FieldFont, e, marginLeft + 2, row0 + (2 * Rectheight), marginLeft + 100, row0 + (2 * Rectheight), 125, 55, True, False, 0, 0)

                'Print Phone
                row0 = row0 + (3 * Rectheight) + 40
                e.Graphics.DrawString(":", FieldFont, Brushes.Black, marginLeft + 95, row0)
                PrintField(FormatId, Fields.Telephone, 1, dvTempData(0)("ExtCompanyPhone").ToString, FieldFont, e, marginLeft + 2, row0, marginLeft + 100, row0, 0, 0, True, False, 0, 0)

                'Print VisitType
                e.Graphics.DrawString(":", FieldFont, Brushes.Black, marginLeft + 95, row0 + (1 * Rectheight))
                PrintField(FormatId, Fields.VisitType, 1, dvTempData(0)("VisitType").ToString, FieldFont, e, marginLeft + 2, row0 + (1 * Rectheight), marginLeft + 100, row0 + (1 * Rectheight), 0, 0, True, False, 0, 0)

                'Display the Upper Line
                e.Graphics.DrawLine(New Pen(Brushes.Black), marginLeft + 1, row0 + (2 * Rectheight), marginLeft + DW, row0 + (2 * Rectheight))

                'Print GatePass Details
                row0 = row0 + (2 * Rectheight) + 3
                e.Graphics.DrawString(":", FieldFont, Brushes.Black, marginLeft + 95, row0)
                ' EmpToMeet is passed through ToString and Department as the raw column value.
                ' Department cannot be null here because the query wraps it in Isnull.
                PrintField(FormatId, Fields.ToMeet, 1, dvTempData(0)("EmpToMeet").ToString, New Font(FieldFont, FontStyle.Bold), e, marginLeft + 2, row0, marginLeft + 100, row0, 0, 0, True, False, 0, 0)

                e.Graphics.DrawString(":", FieldFont, Brushes.Black, marginLeft + 95, row0 + (1 * Rectheight))
                PrintField(FormatId, Fields.Department, 1, dvTempData(0)("Department"), FieldFont, e, marginLeft + 2, row0 + (1 * Rectheight), marginLeft + 100, row0 + (1 * Rectheight), 0, 0, True, False, 0, 0)

                e.Graphics.DrawString(":", FieldFont, Brushes.Black, marginLeft + 95, row0 + (2 * Rectheight))
                PrintField(FormatId, Fields.Purpose, 1, dvTempData(0)("Purpose").ToString, FieldFont, e, marginLeft + 2, row0 + (2 * Rectheight), marginLeft + 100, row0 + (2 * Rectheight), 0, 0, True, False, 0, 0)

                ' The lower separator is at row0 + 60 = 246 and closes off the validity row.
                e.Graphics.DrawLine(New Pen(Brushes.Black), marginLeft + 1, row0 + (4 * Rectheight), marginLeft + DW, row0 + (4 * Rectheight))

                'Print Pass Validity
                e.Graphics.DrawString("Pass Validity", FieldFont, Brushes.Black, marginLeft + 2, row0 + (3 * Rectheight))
                e.Graphics.DrawString(":", FieldFont, Brushes.Black, marginLeft + 95, row0 + (3 * Rectheight))
                ' Validity is built as a single line of the form "From dd/MM/yyyy  To dd/MM/yyyy",
                ' with two spaces before "To".
                PrintField(FormatId, 3, 1, "From " & Format(dvTempData(0)("ValidFrom"), "dd/MM/yyyy") & "  To " & Format(dvTempData(0)("ValidUpto"), "dd/MM/yyyy"), FieldFont, e, marginLeft + 2, row0 + (3 * Rectheight), marginLeft + 100, row0 + (3 * Rectheight), 0, 0, False, False, 0, 0)

                e.Graphics.DrawLine(New Pen(Brushes.Black), marginLeft + 1, row0 + (4 * Rectheight), marginLeft + DW, row0 + (4 * Rectheight))

                'Print Remarks
                row0 = row0 + (4 * Rectheight) + 2
                e.Graphics.DrawString(":", FieldFont, Brushes.Black, marginLeft + 95, row0 + (1 * Rectheight) - 10)
                ' row0 is 248 here, so the remarks row is drawn at 253, ten units above a full row
                ' step, to fit the short gap before the separator at 272.
                PrintField(FormatId, Fields.Remarks, 1, dvTempData(0)("Remarks").ToString, FieldFont, e, marginLeft + 2, row0 + (1 * Rectheight) - 10, marginLeft + 100, row0 + (1 * Rectheight) - 10, 0, 0, True, False, 0, 0)

                e.Graphics.DrawLine(New Pen(Brushes.Black), marginLeft + 1, row0 + (2 * Rectheight) - 6, marginLeft + DW, row0 + (2 * Rectheight) - 6)

                ' row0 becomes 283; the footer captions below sit at 291 and the designation line
                ' at 301.
                row0 = row0 + (2 * Rectheight) + 5

                'Print Footer Details
                PrintField(FormatId, Fields.Visitorsign, 1, "(Visitor Sign.)", FieldFont, e, marginLeft + 2, row0 + (1 * Rectheight), marginLeft + 2, row0 + (1 * Rectheight) - 7, 0, 0, False, False, 0, 0)

                ' The host name is centred at x 168 (DW / 2 - 2), between the visitor caption on
                ' the left and the right-aligned caption that ends at x 335.
                e.Graphics.DrawString("(" & dvTempData(0)("EmpToMeet") & ")", FieldFont, Brushes.Black, marginLeft + (DW / 2) - 2, row0 + (1 * Rectheight) - 7, stringFormat)
                e.Graphics.DrawString("(Commandant-CISF)", FieldFont, Brushes.Black, marginLeft + DW - 5, row0 + (1 * Rectheight) - 7, stringFormat1)

                ' Designation and Department are joined with " , " when a designation exists; a
                ' null designation leaves only the department, which may be empty.
                e.Graphics.DrawString(IIf(IsDBNull(dvTempData(0)("Designation")), "", dvTempData(0)("Designation") & " , ") & dvTempData(0)("Department"), FieldFont2, Brushes.Black, marginLeft + (DW / 2) - 2, row0 + (1 * Rectheight) + 3, stringFormat)

                ' The closing line is at 313; row0 then moves to 318 for the barcode.
                e.Graphics.DrawLine(New Pen(Brushes.Black), marginLeft + 1, row0 + (2 * Rectheight), marginLeft + DW, row0 + (2 * Rectheight))

                row0 = row0 + (2 * Rectheight) + 5

                Dim barcodeval As String
                barcodeval = dvTempData(0)("GatepassID").ToString
                ' Pads the ID to at least five digits and wraps the text in asterisks: ID 42 with
                ' pass number 3 gives "*P00042 - 3*". An ID already longer than five digits is
                ' left as it is.
                barcodeval = "*P" & barcodeval.PadLeft(5, "0") & " - " & dvTempData(0)("IssuedPassNo").ToString & "*"
                ' The second coordinate pair starts at x marginLeft + (170 - 90) = 80.
                PrintField(FormatId, Fields.Barcode, 3, barcodeval, New Font("Arial", 7, FontStyle.Regular), e, marginLeft + 2, row0, marginLeft + ((DW / 2) - 90), row0, 0, 0, False, True, 0, 0)

                dvTempData.Dispose()
            Else
                ' Runs when the pass ID matched nothing, so the page keeps only the border drawn
                ' above. The log records the server time, the current user, the pass ID, fixed
                ' descriptive texts and the first address in this machine's host entry.
                clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime().ToString("MM/dd/yyyy hh:mm tt") & "'," & SMGLib.myUserId & "," & intRowid & ",'Printing the Gate Pass Header','Data Reader Has no Rows','PrintGatePass Procedure','Check code for printing the Header in gate pass','" & System.Net.Dns.GetHostByName(System.Net.Dns.GetHostName()).AddressList(0).ToString & "')")
            End If
        Catch ex As Exception
            ' The user sees the message first; the log insert below runs after the box is
            ' dismissed, and an exception thrown by that insert is not caught inside this Sub.
            MsgBox(ex.Message, MsgBoxStyle.Critical, SMGLib.strGlbApplicationName)
            ' Single quotes in the message and stack trace are doubled so that they stay inside
            ' the SQL string literals of the insert.
            clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime().ToString("MM/dd/yyyy hh:mm tt") & "'," & SMGLib.myUserId & "," & intRowid & ",'Printing the Gate Pass Header','" & Replace(ex.Message, "'", "''") & "','PrintGatePass Procedure','" & Replace(ex.StackTrace, "'", "''") & "','" & System.Net.Dns.GetHostByName(System.Net.Dns.GetHostName()).AddressList(0).ToString & "')")
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Draws a wider label-and-value layout for pass intRowid, passing GPID to PrintField where the
    ''' other layout passes FormatId. Bold labels go at x 20 and values prefixed with ": " at x 140,
    ''' each row 24 units below the last, starting from row0 98.
    ''' </summary>
    Private Sub Print_Valdevio_LongDurationGP(ByVal intRowid As Integer, ByVal GPID As Integer, ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByRef PrintDoc As System.Drawing.Printing.PrintDocument)
        Dim strPrintString As String = ""
        Dim FieldFont As New Font("Arial", 10, FontStyle.Regular)

        Dim marginLeft As Integer
        Dim marginTop As Integer

        marginTop = 5 ' to move down vertically
        marginLeft = 10 ' to move to right horizontally
        ' DW becomes 680, so the photo's x below is 10 + 680 - 75 - 5 = 610.
        Dim DW As Integer = 700 - (marginLeft * 2)
        Dim DH As Integer = 360 - (marginTop * 2)
        Dim Rectheight As Integer = 15
        Dim columnWidth As Integer
        Dim rowHight As Integer
        Dim row0 As Integer = 98
        Dim PhotoWidth As Short = 75
        Dim PhotoLength As Short = 75

        Dim strSQLQueryString As String
        Dim dtTempData As DataTable

        Dim stringFormat As New StringFormat()
        stringFormat.LineAlignment = StringAlignment.Near
        stringFormat.Alignment = StringAlignment.Center
        Dim stringFormat1 As New StringFormat()
        stringFormat1.Alignment = StringAlignment.Far

        Dim ImgData As Byte()
        Dim ms As MemoryStream
        strSQLQueryString = ""
        Try
            ' Unlike the other layout, the validity dates are turned into dd/mm/yyyy text by SQL
            ' Server style 103, so the VB side prints them with ToString. Designation and remarks
            ' are not selected here.
            strSQLQueryString = "Select PR.CompanyLogo,PR.CompanyName,PR.CompanyAddress,TR.GatepassID,TR.IssDate," & vbLf _
                & "Convert(varchar,Convert(DateTime,TR.ValidFrom,103),103) as ValidFrom,Convert(varchar,Convert(DateTime,TR.ValidUpto,103),103) as ValidUpto," & vbLf _
                & "VM.VisitorPhoto,VM.VisitorName,VM.VisitorPhone,EX.ExtCompanyName as Organization,AD.ExtCompanyAddress as Address,Ad.ExtCompanyCity as City, " & vbLf _
                & "AD.ExtCompanyPhone,TR.Purpose,CT.CategoryName as VisitType,PR.Instructions,US.EmpFullName as EmpToMeet,Isnull(DT.CategoryName,'') as Department " & vbLf _
                & " , tr.IssuedPassNo " _
                & "From tbl_Parameters PR,tbl_GatepassIssue TR left join tbl_categories CT on TR.VisitType = CT.CategoryId and CT.CategoryType = 'Visit Type' " & vbLf _
                & "left join tbl_VisitorMaster VM on TR.VisitorId=VM.VisitorId " & vbLf _
                & "left join tbl_ExternalCompany EX on EX.ExtCompanyId = TR.CompanyId " & vbLf _
                & "left join tbl_CompanyAddresses AD on AD.ExtCompanyId  = TR.CompanyId and TR.CompanyAddId = AD.AddressId " & vbLf _
                & "Left join tbl_Users US on TR.MainEmpToMeet = US.UserId " & vbLf _
                & "left join tbl_Categories DT on DT.CategoryId = Us.DepartmentID and DT.CategoryType='Department' " & vbLf _
                & "Where TR.GatepassID = " & intRowid

            dtTempData = clsFuncObj.GetDataset(strSQLQueryString).Tables(0)

            ' Requires at least one row and prints the first. Two or more rows, for example from
            ' two tbl_Parameters rows, still print; only zero rows are logged below.
            If dtTempData.Rows.Count >= 1 Then
                'Visitor's photo
                If Not IsDBNull(dtTempData.Rows(0).Item("VisitorPhoto")) Then
                    ImgData = dtTempData.Rows(0).Item("VisitorPhoto")
                    ms = New MemoryStream(ImgData)
                    ' The photo is placed at (610, 100) in a 75 by 75 box.
                    Using imgPhoto As Image = Image.FromStream(ms)
                        PrintField(GPID, Fields.VisitorPhoto, 2, imgPhoto, FieldFont, e, marginLeft + DW - PhotoWidth - 5, row0 + 2, marginLeft + 400, 19, PhotoWidth, PhotoLength, False, True, 0, 0)
                    End Using
                    ms.Close()
                End If

                'Print Visitor Name
                PrintField(GPID, Fields.PersonName, 1, "Name ", New Font(FieldFont, FontStyle.Bold), e, marginLeft + 10, marginTop + 1 * Rectheight + 10, marginLeft + 10, row0 + 0, 0, 0, True, False, 0, 0)
                PrintField(GPID, Fields.PersonName, 1, ": " & dtTempData.Rows(0).Item("VisitorName").ToString, New Font(FieldFont, FontStyle.Regular), e, marginLeft + 225, marginTop + 1 * Rectheight + 10, marginLeft + 130, row0 + 0, 0, 0, True, False, 0, 0)

                'Print Organization
                PrintField(GPID, Fields.Organization, 1, "Organization ", New Font(FieldFont, FontStyle.Bold), e, marginLeft + 10, marginTop + 1 * Rectheight + 11.6, marginLeft + 10, row0 + 24, 0, 0, True, False, 0, 0)
                PrintField(GPID, Fields.Organization, 1, ": " & dtTempData.Rows(0).Item("Organization").ToString, New Font(FieldFont, FontStyle.Regular), e, marginLeft + 225, marginTop + 1 * Rectheight + 11.6, marginLeft + 130, row0 + 24, 0, 0, True, False, 0, 0)

                'Print Address
                PrintField(GPID, Fields.Address, 1, "Address ", New Font(FieldFont, FontStyle.Bold), e, marginLeft + 10, marginTop + 1 * Rectheight + 10, marginLeft + 10, row0 + 48, 0, 0, True, False, 0, 0)
                ' The colon is drawn directly because the address value goes through a separate
                ' call with a 200 by 50 area starting at x 148, eight units to the right of the
                ' colon.
                e.Graphics.DrawString(": ", New Font(FieldFont, FontStyle.Regular), Brushes.Black, marginLeft + 130, row0 + 48)
                ' The address area runs from y 146 to 196, so the next row is placed two slots
                ' down, at row0 + 96 = 194, instead of at 170.
                PrintField(GPID, Fields.Address, 4, dtTempData.Rows(0).Item("Address").ToString, New Font(FieldFont, FontStyle.Regular), e, marginLeft + 10, row0 + 40, marginLeft + 138, row0 + 48, 200, 50, False, True, 0, 0)

                'Print Person to meet
                PrintField(GPID, Fields.ToMeet, 1, "Person visited ", New Font(FieldFont, FontStyle.Bold), e, marginLeft + 10, marginTop + 1 * Rectheight + 10, marginLeft + 10, row0 + 96, 0, 0, True, False, 0, 0)
                PrintField(GPID, Fields.ToMeet, 1, ": " & dtTempData.Rows(0).Item("EmpToMeet").ToString, New Font(FieldFont, FontStyle.Regular), e, marginLeft + 225, marginTop + 1 * Rectheight + 10, marginLeft + 130, row0 + 96, 0, 0, True, False, 0, 0)

                'Print Reason
                PrintField(GPID, Fields.Purpose, 1, "Reason ", New Font(FieldFont, FontStyle.Bold), e, marginLeft + 10, marginTop + 1 * Rectheight + 10, marginLeft + 10, row0 + 120, 0, 0, True, False, 0, 0)
                PrintField(GPID, Fields.Purpose, 1, ": " & dtTempData.Rows(0).Item("Purpose").ToString, New Font(FieldFont, FontStyle.Regular), e, marginLeft + 225, marginTop + 1 * Rectheight + 10, marginLeft + 130, row0 + 120, 0, 0, True, False, 0, 0)

                'Print Valid From
                PrintField(GPID, 3, 1, "Valid From", New Font(FieldFont, FontStyle.Bold), e, marginLeft + 10, marginTop + 1 * Rectheight + 10, marginLeft + 10, row0 + 144, 0, 0, True, False, 0, 0)
                ' ValidFrom is already text from the query, so no date conversion happens here.
                PrintField(GPID, 3, 1, ": " & dtTempData.Rows(0).Item("ValidFrom").ToString, New Font(FieldFont, FontStyle.Regular), e, marginLeft + 225, marginTop + 1 * Rectheight + 10, marginLeft + 130, row0 + 144, 0, 0, True, False, 0, 0)

                'Print GatePass No
                Dim barcodeval As String
                barcodeval = dtTempData.Rows(0).Item("GatepassID").ToString
                ' Builds the same text as the other layout, for example "*P00042 - 3*".
                barcodeval = "*P" & barcodeval.PadLeft(5, "0") & " - " & dtTempData.Rows(0).Item("IssuedPassNo").ToString & "*"
                ' Placed on the Valid From row (y 242), with x 260, to the right of the value
                ' column.
                PrintField(GPID, Fields.Barcode, 3, barcodeval, New Font("Arial", 10, FontStyle.Bold), e, marginLeft + 225, marginTop + 1 * Rectheight + 10, marginLeft + 250, row0 + 144, 0, 0, False, True, 0, 0)

                'Print Footer Signature
                e.Graphics.DrawString("Visitor's Signature", New Font(FieldFont, FontStyle.Bold), Brushes.Black, marginLeft + 345, row0 + 206)
            Else
                If dtTempData.Rows.Count < 1 Then
                    ' Zero rows means the pass ID matched nothing; the insert records the same
                    ' items as the other layout, with this layout's own descriptive texts.
                    clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime().ToString("MM/dd/yyyy hh:mm tt") & "'," & SMGLib.myUserId & "," & intRowid & ",'Printing the Long Duration Gate Pass Header','Data Reader Has no Rows','PrintLongDurationGatePass Procedure','Check code for printing the Header in gate pass','" & System.Net.Dns.GetHostByName(System.Net.Dns.GetHostName()).AddressList(0).ToString & "')")
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, SMGLib.strGlbApplicationName)
            ' Writes the same log as the other layout's Catch block, with quotes in the message
            ' and stack trace doubled.
            clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime().ToString("MM/dd/yyyy hh:mm tt") & "'," & SMGLib.myUserId & "," & intRowid & ",'Printing the Long Gate Pass Header','" & Replace(ex.Message, "'", "''") & "','PrintLongGatePass Procedure','" & Replace(ex.StackTrace, "'", "''") & "','" & System.Net.Dns.GetHostByName(System.Net.Dns.GetHostName()).AddressList(0).ToString & "')")
        End Try
    End Sub

End Class
