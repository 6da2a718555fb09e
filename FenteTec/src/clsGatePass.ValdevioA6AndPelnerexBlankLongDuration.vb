Option Strict Off
Option Explicit On

Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.IO
Imports Microsoft.Office
Imports System.Windows
Imports System.IO.Ports
Imports System.Printing
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports System.Net
Imports System.Net.Sockets

Partial Public Class clsGatePass

#Region "GatePass Print"



    ''' <summary>
    ''' Draws one long-duration pass inside a 400 by 560 bordered box on the page in e. intRowid
    ''' selects the gate pass row in the query and is logged on failure, while GPID is passed
    ''' unchanged to every PrintField call. The routine prints a label and value pair per row, then
    ''' the pass number string and a signature caption. PrintDoc is not read here.
    ''' </summary>
    Private Sub Print_Valdevio_A6_Pro_LongDurationGP(ByVal intRowid As Integer, ByVal GPID As Integer, ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByRef PrintDoc As System.Drawing.Printing.PrintDocument)

        Dim strError As String = ""
        ' Base font; the labels derive bold copies from it and the values derive regular copies.
        Dim a = New Font("Arial", 9, FontStyle.Regular)
        ' Both offsets are applied on either telvonex: y is added to horizontal positions such as y +
        ' 10 = 15 for the label column, and x is added to vertical ones such as x + 1 * lineheight
        ' + 10 = 27.
        Dim x As Integer = 5
        Dim y As Integer = 5
        Dim intWidth As Integer = 400
        Dim intHeight As Integer = 560
        Dim lineheight As Integer = 12
        ' Top of the first detail row. Later rows are offsets from it in steps of 22: Name 98,
        ' Organization 120, Address 142, Person visited 186, Reason 208, Valid From 230, Valid Up
        ' To 252.
        Dim Linposition As Integer = 98
        Dim VisitorPhotoWidth As Short = 75
        Dim VisitorPhotoHeight As Short = 75

        Dim sf As New StringFormat()
        sf.LineAlignment = StringAlignment.Near
        sf.Alignment = StringAlignment.Center

        Dim sf2 As New StringFormat()
        sf2.Alignment = StringAlignment.Far


        Dim sql_GatePass As String = ""

        Try

            '' GatePass Header Print
            sql_GatePass = "Select PR.CompanyLogo,PR.CompanyName,PR.CompanyAddress,TR.GatepassID,TR.IssDate," & vbLf _
                           & "Convert(varchar,Convert(DateTime,TR.ValidFrom,103),103) as ValidFrom,Convert(varchar,Convert(DateTime,TR.ValidUpto,103),103) as ValidUpto," & vbLf _
                           & "VM.VisitorPhoto,VM.VisitorName,VM.VisitorPhone,EX.ExtCompanyName as Organization,AD.ExtCompanyAddress as Address,Ad.ExtCompanyCity as City, " & vbLf _
                           & "AD.ExtCompanyPhone,TR.Purpose,CT.CategoryName as VisitType,PR.Instructions,US.EmpFullName as EmpToMeet,Isnull(DT.CategoryName,'') as Department " & vbLf _
                           & " , tr.IssuedPassNo From tbl_Parameters PR,tbl_GatepassIssue TR left join tbl_categories CT on TR.VisitType = CT.CategoryId and CT.CategoryType = 'Visit Type' " & vbLf _
                           & "left join tbl_VisitorMaster VM on TR.VisitorId=VM.VisitorId " & vbLf _
                           & "left join tbl_ExternalCompany EX on EX.ExtCompanyId = TR.CompanyId " & vbLf _
                           & "left join tbl_CompanyAddresses AD on AD.ExtCompanyId  = TR.CompanyId and TR.CompanyAddId = AD.AddressId " & vbLf _
                           & "Left join tbl_Users US on TR.MainEmpToMeet = US.UserId " & vbLf _
                           & "left join tbl_Categories DT on DT.CategoryId = Us.DepartmentID and DT.CategoryType='Department' " & vbLf _
                           & "Where TR.GatepassID = " & intRowid

            ' The query cross joins tbl_Parameters with the gate pass row. More than one
            ' parameters row yields several rows, of which only the first is drawn. The left joins leave missing visitor, company or
            ' employee columns as DBNull, which print as an empty value after ": ".
            Dim dtGPHeader As DataTable = clsFuncObj.GetDataset(sql_GatePass).Tables(0)

            ' The first row of a non-empty result is printed. An empty result is logged in the
            ' ElseIf branch.
            If dtGPHeader.Rows.Count >= 1 Then

                ' The border spans 400 by 560 from (5, 5), so its right edge is at 405.
                e.Graphics.DrawRectangle(New Pen(Brushes.Black), x, y, intWidth, intHeight)

                '' Visitors Photo Print
                If Not IsDBNull(dtGPHeader.Rows(0)("VisitorPhoto")) Then
                    ' The column is read as a byte array, so a non-null value must hold encoded
                    ' image bytes or Image.FromStream throws and the Catch block logs it.
                    Dim img As Byte() = dtGPHeader.Rows(0)("VisitorPhoto")
                    Dim ms As New MemoryStream(img)
                    ' The first coordinate puts the photo's left edge at 5 + 400 - 75 - 5 = 325,
                    ' so a 75 pixel wide photo ends 5 pixels inside the 405 border.
                    Using imgPhoto As Image = Image.FromStream(ms)
                        Call PrintField(GPID, Fields.VisitorPhoto, 2, imgPhoto, a, e, y + intWidth - VisitorPhotoWidth - 5, Linposition + 2, y + 310, 15, VisitorPhotoWidth, VisitorPhotoHeight, False, True, 0, 0)
                    End Using
                    ' Image.FromStream needs its stream open while the image is in use, so the
                    ' stream is closed only after the PrintField call has returned.
                    ms.Close()
                End If
                '' Visitors Photo Print

                '' Visitor Name
                Call PrintField(GPID, Fields.PersonName, 1, "Name ", New Font(a, FontStyle.Bold), e, y + 10, x + 1 * lineheight + 10, y + 10, Linposition + 0, 0, 0, True, False, 0, 0)
                ' Values start with ": " and the second coordinate pair is y + 115 = 120. This
                ' keeps every colon in one column to the right of the bold labels at 15.
                Call PrintField(GPID, Fields.PersonName, 1, ": " & dtGPHeader.Rows(0)("VisitorName").ToString, New Font(a, FontStyle.Regular), e, y + 210, x + 1 * lineheight + 10, y + 115, Linposition + 0, 0, 0, True, False, 0, 0)
                '' Visitor Name

                '' Visitor Organization
                Call PrintField(GPID, Fields.Organization, 1, "Organization ", New Font(a, FontStyle.Bold), e, y + 10, x + 1 * lineheight + 11.6, y + 10, Linposition + 22, 0, 0, True, False, 0, 0)
                Call PrintField(GPID, Fields.Organization, 1, ": " & dtGPHeader.Rows(0)("Organization").ToString, New Font(a, FontStyle.Regular), e, y + 210, x + 1 * lineheight + 11.6, y + 115, Linposition + 22, 0, 0, True, False, 0, 0)
                '' Visitor Organization

                '' Visitor Address
                Call PrintField(GPID, Fields.Address, 1, "Address ", New Font(a, FontStyle.Bold), e, y + 10, x + 1 * lineheight + 10, y + 10, Linposition + 44, 0, 0, True, False, 0, 0)
                ' The address row draws its colon directly because its value call passes the raw
                ' address without the ": " prefix.
                e.Graphics.DrawString(": ", New Font(a, FontStyle.Regular), Brushes.Black, y + 115, Linposition + 44)
                ' The address gets a 200 by 50 area starting at y + 123 = 128, just past the
                ' colon. This is why the next row sits 44 below rather than 22.
                Call PrintField(GPID, Fields.Address, 4, dtGPHeader.Rows(0)("Address").ToString, New Font(a, FontStyle.Regular), e, y + 10, Linposition + 40, y + 123, Linposition + 44, 200, 50, False, True, 0, 0)
                '' Visitor Address

                '' Employee To Meet name
                Call PrintField(GPID, Fields.ToMeet, 1, "Person visited ", New Font(a, FontStyle.Bold), e, y + 10, x + 1 * lineheight + 10, y + 10, Linposition + 88, 0, 0, True, False, 0, 0)
                ' EmpToMeet comes from the user joined on MainEmpToMeet. If that user is missing,
                ' only ": " prints.
                Call PrintField(GPID, Fields.ToMeet, 1, ": " & dtGPHeader.Rows(0)("EmpToMeet").ToString, New Font(a, FontStyle.Regular), e, y + 210, x + 1 * lineheight + 10, y + 115, Linposition + 88, 0, 0, True, False, 0, 0)
                '' Employee To Meet name

                '' Purpose
                Call PrintField(GPID, Fields.Purpose, 1, "Reason ", New Font(a, FontStyle.Bold), e, y + 10, x + 1 * lineheight + 10, y + 10, Linposition + 110, 0, 0, True, False, 0, 0)
                Call PrintField(GPID, Fields.Purpose, 1, ": " & dtGPHeader.Rows(0)("Purpose").ToString, New Font(a, FontStyle.Regular), e, y + 210, x + 1 * lineheight + 10, y + 115, Linposition + 110, 0, 0, True, False, 0, 0)
                '' Purpose

                '' Date From 
                Call PrintField(GPID, 3, 1, "Valid From", New Font(a, FontStyle.Bold), e, y + 10, x + 1 * lineheight + 10, y + 10, Linposition + 132, 0, 0, True, False, 0, 0)
                ' ValidFrom and ValidUpto are converted by the query with style 103 both ways, so
                ' they arrive as day/month/year text and are printed as is.
                Call PrintField(GPID, 3, 1, ": " & dtGPHeader.Rows(0)("ValidFrom").ToString, New Font(a, FontStyle.Regular), e, y + 210, x + 1 * lineheight + 10, y + 115, Linposition + 132, 0, 0, True, False, 0, 0)
                '' Date From


                '' Date To
                Call PrintField(GPID, 3, 1, "Valid Up To", New Font(a, FontStyle.Bold), e, y + 10, x + 1 * lineheight + 10, y + 10, Linposition + 154, 0, 0, True, False, 0, 0)
                Call PrintField(GPID, 3, 1, ": " & dtGPHeader.Rows(0)("ValidUpto").ToString, New Font(a, FontStyle.Regular), e, y + 210, x + 1 * lineheight + 10, y + 115, Linposition + 154, 0, 0, True, False, 0, 0)
                '' Date To

                Dim StrValidity As String = dtGPHeader.Rows(0)("GatepassID").ToString
                ' The id is zero-padded to at least five digits but never cut. GatepassID 42 with
                ' IssuedPassNo 3 gives "*P00042 - 3*", and 123456 gives "*P123456 - 3*".
                StrValidity = "*P" & StrValidity.PadLeft(5, "0"c) & " - " & dtGPHeader.Rows(0)("IssuedPassNo").ToString & "*"
                ' Printed at Linposition + 196 = 294, one empty row step below the Valid Up To row
                ' at 252.
                Call PrintField(GPID, Fields.Barcode, 3, StrValidity, New Font("Arial", 10, FontStyle.Bold), e, y + 10, x + 1 * lineheight + 10, y + 10, Linposition + 196, 0, 0, False, True, 0, 0)

                '' Visitor Signature
                e.Graphics.DrawString("Visitor's Signature", New Font(a, FontStyle.Bold), Brushes.Black, y + 10, Linposition + 260)
                '' Visitor Signature

            ElseIf dtGPHeader.Rows.Count < 1 Then

                ' The log row records server time as MM/dd/yyyy hh:mm tt, the current user, the
                ' requested intRowid, a fixed message and the first address resolved for this
                ' machine's host name.
                Call clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime.ToString("MM/dd/yyyy hh:mm tt") & "'," & myUserId & "," & intRowid & ",'Printing the Long Duration Gate Pass Header','Data Reader Has no Rows','PrintLongDurationGatePass Procedure','Check code for printing the Header in gate pass','" + Dns.GetHostByName(Dns.GetHostName()).AddressList(0).ToString() + "')")

                Exit Sub
            End If

        Catch ex As Exception
            ' The message box blocks the print handler until it is dismissed, and only then is the
            ' failure logged.
            MsgBox(ex.Message, MsgBoxStyle.Critical, strGlbApplicationName)
            ' Single quotes in the message and stack trace are doubled so they stay inside their
            ' SQL string literals. An exception raised by this insert itself is not caught here.
            Call clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime.ToString("MM/dd/yyyy hh:mm tt") & "'," & myUserId & "," & intRowid & ",'Printing the Long Gate Pass Header','" & Replace(ex.Message, "'", "''") & "','PrintLongGatePass Procedure','" & Replace(ex.StackTrace, "'", "''") & "','" + Dns.GetHostByName(Dns.GetHostName()).AddressList(0).ToString() + "')")
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Runs the same query and row checks as the routine above on a wider 680 by 350 layout with a
    ''' 10 point font and no border. It prints no Valid Up To row, places the pass number beside
    ''' Valid From, and puts the signature caption to the right.
    ''' </summary>
    Private Sub PrintLongDurationGPPelnerexBlank(ByVal intRowid As Integer, ByVal GPID As Integer, ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByRef PrintDoc As System.Drawing.Printing.PrintDocument)

        Dim strError As String = ""
        Dim a = New Font("Arial", 10, FontStyle.Regular)
        Dim x As Integer = 5
        Dim y As Integer = 10
        ' 700 - 2 * 10 = 680. Only the width is used below, to place the photo.
        Dim intWidth As Integer = 700 - (2 * y)
        Dim intHeight As Integer = 360 - (2 * x)
        Dim lineheight As Integer = 15

        ' Rows step by 24 from here: Name 98, Organization 122, Address 146, Person visited 194,
        ' Reason 218, Valid From 242.
        Dim Linposition As Integer = 98

        Dim VisitorPhotoWidth As Short = 75
        Dim VisitorPhotoHeight As Short = 75

        Dim sf As New StringFormat()
        sf.LineAlignment = StringAlignment.Near
        sf.Alignment = StringAlignment.Center

        Dim sf2 As New StringFormat()
        sf2.Alignment = StringAlignment.Far


        Dim sql_GatePass As String = ""

        Try

            '' GatePass Header Print
            sql_GatePass = "Select PR.CompanyLogo,PR.CompanyName,PR.CompanyAddress,TR.GatepassID,TR.IssDate," & vbLf _
                           & "Convert(varchar,Convert(DateTime,TR.ValidFrom,103),103) as ValidFrom,Convert(varchar,Convert(DateTime,TR.ValidUpto,103),103) as ValidUpto," & vbLf _
                           & "VM.VisitorPhoto,VM.VisitorName,VM.VisitorPhone,EX.ExtCompanyName as Organization,AD.ExtCompanyAddress as Address,Ad.ExtCompanyCity as City, " & vbLf _
                           & "AD.ExtCompanyPhone,TR.Purpose,CT.CategoryName as VisitType,PR.Instructions,US.EmpFullName as EmpToMeet,Isnull(DT.CategoryName,'') as Department " & vbLf _
                           & " , tr.IssuedPassNo From tbl_Parameters PR,tbl_GatepassIssue TR left join tbl_categories CT on TR.VisitType = CT.CategoryId and CT.CategoryType = 'Visit Type' " & vbLf _
                           & "left join tbl_VisitorMaster VM on TR.VisitorId=VM.VisitorId " & vbLf _
                           & "left join tbl_ExternalCompany EX on EX.ExtCompanyId = TR.CompanyId " & vbLf _
                           & "left join tbl_CompanyAddresses AD on AD.ExtCompanyId  = TR.CompanyId and TR.CompanyAddId = AD.AddressId " & vbLf _
                           & "Left join tbl_Users US on TR.MainEmpToMeet = US.UserId " & vbLf _
                           & "left join tbl_Categories DT on DT.CategoryId = Us.DepartmentID and DT.CategoryType='Department' " & vbLf _
                           & "Where TR.GatepassID = " & intRowid

            ' The cross join with tbl_Parameters and the left joins behave as in the routine
            ' above. Missing related rows print as empty values.
            Dim dtGPHeader As DataTable = clsFuncObj.GetDataset(sql_GatePass).Tables(0)

            ' As above, the first row of a non-empty result is drawn and an empty one is logged.
            If dtGPHeader.Rows.Count >= 1 Then

                '' Visitors Photo Print
                If Not IsDBNull(dtGPHeader.Rows(0)("VisitorPhoto")) Then
                    Dim img As Byte() = dtGPHeader.Rows(0)("VisitorPhoto")
                    Dim ms As New MemoryStream(img)
                    ' The photo's left edge is 10 + 680 - 75 - 5 = 610, and the second coordinate
                    ' pair moves to y + 400 = 410.
                    Using imgPhoto As Image = Image.FromStream(ms)
                        Call PrintField(GPID, Fields.VisitorPhoto, 2, imgPhoto, a, e, y + intWidth - VisitorPhotoWidth - 5, Linposition + 2, y + 400, 19, VisitorPhotoWidth, VisitorPhotoHeight, False, True, 0, 0)
                    End Using
                    ms.Close()
                End If
                '' Visitors Photo Print


                '' Visitor Name
                Call PrintField(GPID, Fields.PersonName, 1, "Name ", New Font(a, FontStyle.Bold), e, y + 10, x + 1 * lineheight + 10, y + 10, Linposition + 0, 0, 0, True, False, 0, 0)
                ' Values here use y + 130 = 140 for the colon column, 15 further right than on the
                ' 400 wide card because of the larger font.
                Call PrintField(GPID, Fields.PersonName, 1, ": " & dtGPHeader.Rows(0)("VisitorName").ToString, New Font(a, FontStyle.Regular), e, y + 225, x + 1 * lineheight + 10, y + 130, Linposition + 0, 0, 0, True, False, 0, 0)
                '' Visitor Name

                '' Visitor Organization
                Call PrintField(GPID, Fields.Organization, 1, "Organization ", New Font(a, FontStyle.Bold), e, y + 10, x + 1 * lineheight + 11.6, y + 10, Linposition + 24, 0, 0, True, False, 0, 0)
                Call PrintField(GPID, Fields.Organization, 1, ": " & dtGPHeader.Rows(0)("Organization").ToString, New Font(a, FontStyle.Regular), e, y + 225, x + 1 * lineheight + 11.6, y + 130, Linposition + 24, 0, 0, True, False, 0, 0)
                '' Visitor Organization

                '' Visitor Address
                Call PrintField(GPID, Fields.Address, 1, "Address ", New Font(a, FontStyle.Bold), e, y + 10, x + 1 * lineheight + 10, y + 10, Linposition + 48, 0, 0, True, False, 0, 0)
                e.Graphics.DrawString(": ", New Font(a, FontStyle.Regular), Brushes.Black, y + 130, Linposition + 48)
                ' As on the card, the address area starts 8 past the colon at y + 138 = 148, and
                ' the next row is 48 down, two row steps.
                Call PrintField(GPID, Fields.Address, 4, dtGPHeader.Rows(0)("Address").ToString, New Font(a, FontStyle.Regular), e, y + 10, Linposition + 40, y + 138, Linposition + 48, 200, 50, False, True, 0, 0)
                '' Visitor Address

                '' Employee To Meet name
                Call PrintField(GPID, Fields.ToMeet, 1, "Person visited ", New Font(a, FontStyle.Bold), e, y + 10, x + 1 * lineheight + 10, y + 10, Linposition + 96, 0, 0, True, False, 0, 0)
                Call PrintField(GPID, Fields.ToMeet, 1, ": " & dtGPHeader.Rows(0)("EmpToMeet").ToString, New Font(a, FontStyle.Regular), e, y + 225, x + 1 * lineheight + 10, y + 130, Linposition + 96, 0, 0, True, False, 0, 0)
                '' Employee To Meet name

                '' Purpose
                Call PrintField(GPID, Fields.Purpose, 1, "Reason ", New Font(a, FontStyle.Bold), e, y + 10, x + 1 * lineheight + 10, y + 10, Linposition + 120, 0, 0, True, False, 0, 0)
                Call PrintField(GPID, Fields.Purpose, 1, ": " & dtGPHeader.Rows(0)("Purpose").ToString, New Font(a, FontStyle.Regular), e, y + 225, x + 1 * lineheight + 10, y + 130, Linposition + 120, 0, 0, True, False, 0, 0)
                '' Purpose

                '' Date From 
                Call PrintField(GPID, 3, 1, "Valid From", New Font(a, FontStyle.Bold), e, y + 10, x + 1 * lineheight + 10, y + 10, Linposition + 144, 0, 0, True, False, 0, 0)
                Call PrintField(GPID, 3, 1, ": " & dtGPHeader.Rows(0)("ValidFrom").ToString, New Font(a, FontStyle.Regular), e, y + 225, x + 1 * lineheight + 10, y + 130, Linposition + 144, 0, 0, True, False, 0, 0)
                '' Date From

                ''Card No

                Dim StrValidity As String = dtGPHeader.Rows(0)("GatepassID").ToString
                ' Same pass number format as the card, for example "*P00042 - 3*" for GatepassID
                ' 42 and IssuedPassNo 3.
                StrValidity = "*P" & StrValidity.PadLeft(5, "0"c) & " - " & dtGPHeader.Rows(0)("IssuedPassNo").ToString & "*"
                ' The pass number shares the Valid From row at Linposition + 144 = 242. Its second
                ' coordinate pair starts at y + 250 = 260, to the right of that row's value.
                Call PrintField(GPID, Fields.Barcode, 3, StrValidity, New Font("Arial", 10, FontStyle.Bold), e, y + 225, x + 1 * lineheight + 10, y + 250, Linposition + 144, 0, 0, False, True, 0, 0)

                '' Visitor Signature
                e.Graphics.DrawString("Visitor's Signature", New Font(a, FontStyle.Bold), Brushes.Black, y + 345, Linposition + 206)
                '' Visitor Signature

            ElseIf dtGPHeader.Rows.Count < 1 Then

                ' Same log row as the card routine for a missing gate pass, keyed by intRowid.
                Call clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime.ToString("MM/dd/yyyy hh:mm tt") & "'," & myUserId & "," & intRowid & ",'Printing the Long Duration Gate Pass Header','Data Reader Has no Rows','PrintLongDurationGatePass Procedure','Check code for printing the Header in gate pass','" + Dns.GetHostByName(Dns.GetHostName()).AddressList(0).ToString() + "')")

                Exit Sub
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, strGlbApplicationName)
            ' Quote doubling keeps the exception text inside the SQL literals. The same module
            ' description is logged as for the card routine, so log rows do not say which layout
            ' failed.
            Call clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime.ToString("MM/dd/yyyy hh:mm tt") & "'," & myUserId & "," & intRowid & ",'Printing the Long Gate Pass Header','" & Replace(ex.Message, "'", "''") & "','PrintLongGatePass Procedure','" & Replace(ex.StackTrace, "'", "''") & "','" + Dns.GetHostByName(Dns.GetHostName()).AddressList(0).ToString() + "')")
            Exit Sub
        End Try

    End Sub

#End Region


End Class
