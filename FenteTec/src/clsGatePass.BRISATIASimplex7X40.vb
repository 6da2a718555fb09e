Imports System
Imports System.IO
Imports System.Data
Imports System.Data.SqlClient
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Data.OleDb
Imports System.Drawing.Imaging.ImageFormat
Imports System.Drawing.Drawing2D
Imports System.Runtime.InteropServices
Imports System.Drawing.Imaging
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared

Partial Public Class clsGatePass

#Region "Folder Level Declarations - clsGatePass"

#End Region


#Region "5 x 4 Simplex Size for Long Duration Gate Pass"

    ''' <summary>
    ''' Draws one pass on the page in e.Graphics. The left half holds the pass details and the right
    ''' half holds the instructions. intRowid selects the tbl_GatepassIssue row and GPID is handed
    ''' on to every PrintField call. Any exception raised here is caught, shown to the user and
    ''' logged, so the print event itself does not fail.
    ''' </summary>
    Sub Print_BRISATIA_Simplex_7X40(ByVal intRowid As Integer, ByVal GPID As Integer, ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByRef PrintDoc As System.Drawing.Printing.PrintDocument)
        Dim strSql As String = ""
        Dim fnth As Font
        Dim fnt As Font
        Dim fntValue As Font
        fnt = New System.Drawing.Font("Arial", 8, FontStyle.Regular)
        fnth = New System.Drawing.Font("Arial", 7, FontStyle.Regular)
        Dim vPointY As Integer = 20
        Dim vPointX As Integer = 10

        ' With margins of 10 and 20 the left half is 340 - 20 = 320 wide and 394 - 40 = 354 tall.
        ' The right half later starts from this width.
        Dim vWidth As Integer = 340 - (2 * vPointX)
        Dim vHeight As Integer = 394 - (2 * vPointY)
        Dim vGap As Integer = 15
        Dim vInitailHeight As Integer = 20
        Dim vPhotoWidth As Short = 95
        Dim vPhotoHeight As Short = 100
        Dim DtView As New DataView
        Dim strBarcode As String
        Dim strImageValues As String
        Dim imageData As Byte()
        With e.Graphics
            ' The outer frame starts at 5,5 and is (320 + 20) * 2 = 680 wide and 354 + 10 = 364
            ' tall, so it covers both halves.
            .DrawRectangle(New System.Drawing.Pen(Brushes.Black), vPointY - 15, vPointX - 5, (vWidth + 20) * 2, vHeight + 10)
            ' The vertical divider at x = 345 runs from y = 5 to y = 369 and splits the frame into
            ' the pass side and the instruction side.
            .DrawLine(New System.Drawing.Pen(Brushes.Black), vWidth + 25, vPointY - 15, vWidth + 25, vHeight + 15)
        End With
        Dim fmtCenter As New StringFormat
        fmtCenter.LineAlignment = StringAlignment.Near
        fmtCenter.Alignment = StringAlignment.Center
        Dim fmtRight As New StringFormat
        fmtRight.Alignment = StringAlignment.Far

        Dim strQuery As String = "", strCmpname As String = ""
        Try
            ' tbl_Parameters is listed with no join condition, so each of its rows pairs with the
            ' selected pass. Only row 0 of the result is read below. All other lookups are left
            ' joins, so missing master rows come back as nulls rather than removing the pass.
            strQuery = "Select PR.CompanyLogo,PR.CompanyName,PR.CompanyAddress,TR.GatepassID as TranId,TR.IssDate as VisitDate,TR.ValidFrom,TR.ValidUpto," & vbLf & _
                      "VM.VisitorPhoto,VM.VisitorName,VM.VisitorPhone,EX.ExtCompanyName as Organization,AD.ExtCompanyAddress as Address,Ad.ExtCompanyCity as City, " & vbLf & _
                      "AD.ExtCompanyPhone,TR.Purpose,CT.CategoryName as VisitType,PR.Instructions,US.EmpFullName as EmpToMeet,Isnull(DT.CategoryName,'') as Department ,TR.IssuedPassNo" & vbLf & _
                      ", DS.CategoryName as Designation, Remarks From tbl_Parameters PR,tbl_GatepassIssue TR left join tbl_categories CT on TR.VisitType = CT.CategoryId and CT.CategoryType = 'Visit Type' " & vbLf & _
                      "left join tbl_VisitorMaster VM on TR.VisitorId=VM.VisitorId " & vbLf & _
                      "left join tbl_ExternalCompany EX on EX.ExtCompanyId = TR.CompanyId " & vbLf & _
                      "left join tbl_CompanyAddresses AD on AD.ExtCompanyId  = TR.CompanyId and TR.CompanyAddId = AD.AddressId " & vbLf & _
                      "Left join tbl_Users US on TR.MainEmpToMeet = US.UserId " & vbLf & _
                      "left join tbl_Categories DT on DT.CategoryId = Us.DepartmentID and DT.CategoryType='Department' " & vbLf & _
                      "left join tbl_Categories DS on DS.CategoryId = US.DesignationID and DS.CategoryType='Designation' " & vbLf & _
                      "Where TR.GatepassID = " & intRowid

            DtView = clsFuncObj.GetDataset(strQuery).Tables(0).DefaultView
            ' When no row is found nothing is drawn on the pass. Instead a row is written to
            ' tbl_ErrorLog (see the Else branch).
            If DtView.Table.Rows.Count > 0 Then

                If DtView(0)("CompanyName").ToString.Length > 30 Then
                    strCmpname = DtView(0)("CompanyName").ToString.Substring(0, 30)
                Else
                    strCmpname = DtView(0)("CompanyName").ToString
                End If
                ' The logo is optional. When present, its bytes are decoded from a stream and
                ' drawn at 12,10, scaled to 50 x 40.
                If IsDBNull(DtView(0)("CompanyLogo")) = False Then
                    imageData = DtView(0)("CompanyLogo")
                    Using ms As New MemoryStream(imageData)
                        Using imgLogo As Image = Image.FromStream(ms)
                            e.Graphics.DrawImage(imgLogo, vPointX + 2, vPointY - 10, 50, 40)
                        End Using
                    End Using
                End If
                e.Graphics.DrawString(DtView(0)("CompanyName").ToString, New System.Drawing.Font("Verdana", 9, FontStyle.Bold), Brushes.Black, New RectangleF(vPointX + 84, vPointY - 5, vWidth - 88, 15))

                e.Graphics.DrawString("Long Duration GatePass", New System.Drawing.Font("Verdana", 7, FontStyle.Regular), Brushes.Black, New RectangleF(vPointX + 100, vPointY + 10, vWidth - 88, 15))
                e.Graphics.DrawString(GetSiteName, New System.Drawing.Font("Verdana", 7, FontStyle.Bold), Brushes.Black, New RectangleF(vPointX + 250, vPointY + 5, vWidth - 88, 15))


                ' The first body row sits at 20 + 45 = 65. The pass number and issue date are
                ' drawn one gap above it at y = 50, and visit type is drawn at y = 65.
                vInitailHeight = vPointY + 45
                ' Each colon is drawn at x = 95 between the label and value positions handed to
                ' PrintField, which are x = 12 and x = 100.
                e.Graphics.DrawString(":", fnt, Brushes.Black, vPointX + 85, vInitailHeight - 15)

                PrintField(GPID, Fields.GatePassNo, 1, DtView(0)("TranId").ToString, New Font(fnt, FontStyle.Bold), e, vPointX + 2, vInitailHeight - 15, vPointX + 90, vInitailHeight - 15, 0, 0, True, False)
                e.Graphics.DrawString(":", fnt, Brushes.Black, vPointX + 210, vInitailHeight - 15)
                PrintField(GPID, Fields.IssueDate, 1, Format(CDate(DtView(0)("VisitDate")), "dd/MM/yyyy"), New Font(fnt, FontStyle.Bold), e, vPointX + 160, vInitailHeight - 15, vPointX + 215, vInitailHeight - 15, 0, 0, True, False)
                e.Graphics.DrawString(":", fnt, Brushes.Black, vPointX + 85, vInitailHeight)
                ' Long visit types are cut to 40 characters to fit on one line. Purpose and ID
                ' proof below use the same limit.
                If DtView(0)("VisitType").ToString.Length > 40 Then
                    PrintField(GPID, Fields.VisitType, 1, DtView(0)("VisitType").ToString.Substring(0, 40), fnt, e, vPointX + 2, vInitailHeight, vPointX + 90, vInitailHeight, 0, 0, True)
                Else
                    PrintField(GPID, Fields.VisitType, 1, DtView(0)("VisitType").ToString, fnt, e, vPointX + 2, vInitailHeight, vPointX + 90, vInitailHeight, 0, 0, True)
                End If
                ' The separator spans x = 5 to 345, meeting the divider. Each later section steps
                ' down by the gap plus 3, here 65 + 15 + 3 = 83.
                e.Graphics.DrawLine(New System.Drawing.Pen(Brushes.Black), vPointX - 5, vInitailHeight + (1 * vGap), vPointX + vWidth + 15, vInitailHeight + (1 * vGap))
                vInitailHeight = vInitailHeight + (1 * vGap) + 3
                e.Graphics.DrawString(":", fnt, Brushes.Black, vPointX + 85, vInitailHeight)
                PrintField(GPID, Fields.PersonName, 4, DtView(0)("VisitorName").ToString, New Font(fnt, FontStyle.Bold), e, vPointX + 2, vInitailHeight, vPointX + 90, vInitailHeight, 125, 12, True)
                If IsDBNull(DtView(0)("VisitorPhoto")) = False Then
                    imageData = DtView(0)("VisitorPhoto")
                    Dim ms As New MemoryStream(imageData)
                    ' The photo is placed at x = 10 + 320 - 95 - 1 = 234, y = 85, size 95 x 100,
                    ' on the right of the left half. Name, organization and address are given a
                    ' width of 125 starting at x = 100, so they end at 225 and stay clear of the
                    ' photo.
                    Using imgPhoto As Image = Image.FromStream(ms)
                        PrintField(GPID, Fields.VisitorPhoto, 2, imgPhoto, fnt, e, vPointX + vWidth - vPhotoWidth - 1, vInitailHeight + 2, vPointX + vWidth - vPhotoWidth + 10, vInitailHeight + 2, vPhotoWidth, vPhotoHeight, False, True)
                    End Using
                    ms.Close()

                End If
                e.Graphics.DrawString(":", fnt, Brushes.Black, vPointX + 85, vInitailHeight + (1 * vGap))
                PrintField(GPID, Fields.Organization, 4, DtView(0)("Organization").ToString, New Font(fnt, FontStyle.Bold), e, vPointX + 2, vInitailHeight + (1 * vGap), vPointX + 90, vInitailHeight + (1 * vGap), 125, 12, True)
                Dim strcomma As String = ""
                ' A comma joins address and city only when both are non-empty. Otherwise a single
                ' space is used, for example an empty address and city "Pune" print as " Pune".
                strcomma = IIf(DtView(0)("Address").ToString <> "" And DtView(0)("City").ToString <> "", ", ", " ")
                e.Graphics.DrawString(":", fnt, Brushes.Black, vPointX + 85, vInitailHeight + (2 * vGap))
                PrintField(GPID, Fields.Address, 4, DtView(0)("Address").ToString + strcomma + DtView(0)("City").ToString, fnt, e, vPointX + 2, vInitailHeight + (2 * vGap), vPointX + 90, vInitailHeight + (2 * vGap), 125, 40, True)
                ' The address gets a 40-high box, so the cursor moves to 83 + 30 + 40 = 153. Phone
                ' then prints at 168 and ID proof at 183.
                vInitailHeight = vInitailHeight + (2 * vGap) + 40
                e.Graphics.DrawString(":", fnt, Brushes.Black, vPointX + 85, vInitailHeight + (1 * vGap))
                PrintField(GPID, Fields.Telephone, 1, DtView(0)("ExtCompanyPhone").ToString, fnt, e, vPointX + 2, vInitailHeight + (1 * vGap), vPointX + 90, vInitailHeight + (1 * vGap), 0, 0, True)
                e.Graphics.DrawString("ID Proof", fnt, Brushes.Black, vPointX + 2, vInitailHeight + (2 * vGap))
                e.Graphics.DrawString(":", fnt, Brushes.Black, vPointX + 85, vInitailHeight + (2 * vGap))
                ' The ID proof is taken from Remarks with the "ID Proof :" text removed. The rest
                ' is trimmed before the 40-character cut.
                Dim strValue As String = DtView(0)("Remarks").ToString.Replace("ID Proof :", "")
                If strValue.Trim.Length > 40 Then
                    PrintField(GPID, Fields.Remarks, 1, strValue.Trim.Substring(0, 40), fnt, e, vPointX + 2, vInitailHeight + (2 * vGap), vPointX + 90, vInitailHeight + (2 * vGap), 0, 0, False)
                Else
                    PrintField(GPID, Fields.Remarks, 1, strValue.Trim, fnt, e, vPointX + 2, vInitailHeight + (2 * vGap), vPointX + 90, vInitailHeight + (2 * vGap), 0, 0, False)
                End If

                ' This line sits at 153 + 60 = 213, which leaves a blank row below ID proof. The
                ' host section starts at 216.
                e.Graphics.DrawLine(New System.Drawing.Pen(Brushes.Black), vPointX - 5, vInitailHeight + (4 * vGap), vPointX + vWidth + 15, vInitailHeight + (4 * vGap))
                vInitailHeight = vInitailHeight + (4 * vGap) + 3
                e.Graphics.DrawString(":", fnt, Brushes.Black, vPointX + 85, vInitailHeight)
                ' EmpToMeet is passed through ToString and Department as the raw column value.
                ' Department is already turned to an empty string by Isnull in the query.
                PrintField(GPID, Fields.ToMeet, 4, DtView(0)("EmpToMeet").ToString, New Font(fnt, FontStyle.Bold), e, vPointX + 2, vInitailHeight, vPointX + 90, vInitailHeight, 0, 0, True)
                e.Graphics.DrawString(":", fnt, Brushes.Black, vPointX + 85, vInitailHeight + (1 * vGap))
                PrintField(GPID, Fields.Department, 1, DtView(0)("Department"), fnt, e, vPointX + 2, vInitailHeight + (1 * vGap), vPointX + 90, vInitailHeight + (1 * vGap), 0, 0, True)
                e.Graphics.DrawString("Purpose of visit", fnt, Brushes.Black, vPointX + 2, vInitailHeight + (2 * vGap))
                e.Graphics.DrawString(":", fnt, Brushes.Black, vPointX + 85, vInitailHeight + (2 * vGap))
                If DtView(0)("Purpose").ToString.Length > 40 Then
                    PrintField(GPID, Fields.Purpose, 1, DtView(0)("Purpose").ToString.Substring(0, 40), fnt, e, vPointX + 2, vInitailHeight + (2 * vGap), vPointX + 90, vInitailHeight + (2 * vGap), 0, 0, False)
                Else
                    PrintField(GPID, Fields.Purpose, 1, DtView(0)("Purpose").ToString, fnt, e, vPointX + 2, vInitailHeight + (2 * vGap), vPointX + 90, vInitailHeight + (2 * vGap), 0, 0, False)
                End If
                e.Graphics.DrawString(":", fnt, Brushes.Black, vPointX + 85, vInitailHeight + (3 * vGap))
                e.Graphics.DrawString("Pass Validity ", fnt, Brushes.Black, vPointX + 2, vInitailHeight + (3 * vGap))
                e.Graphics.DrawString(":", fnt, Brushes.Black, vPointX + 85, vInitailHeight + (3 * vGap))
                ' The validity range is printed from the colon position (x = 95) in bold. CDate
                ' throws if ValidFrom or ValidUpto is null, which sends control to the Catch
                ' block.
                e.Graphics.DrawString(" From - " + Format(CDate(DtView(0)("ValidFrom")), "dd/MM/yyyy") + " Upto  " + Format(CDate(DtView(0)("ValidUpto")), "dd/MM/yyyy"), New Font(fnt, FontStyle.Bold), Brushes.Black, vPointX + 85, vInitailHeight + (3 * vGap))
                ' After validity at 261 the cursor moves to 264. The next line is at 279 and the
                ' signature row at 297.
                vInitailHeight = vInitailHeight + (3 * vGap) + 3
                e.Graphics.DrawLine(New System.Drawing.Pen(Brushes.Black), vPointX - 5, vInitailHeight + 15, vPointX + vWidth + 15, vInitailHeight + 15)
                vInitailHeight = vInitailHeight + vGap + 10
                e.Graphics.DrawString("Security Sign.", fnt, Brushes.Black, vPointX + 2, vInitailHeight + vGap - 7)
                ' The three signature captions are aligned left, centred at x = 170, and
                ' right-aligned at x = 335, spreading them across the half width.
                e.Graphics.DrawString("Visitor Sign.", fnt, Brushes.Black, vPointX + vWidth / 2, vInitailHeight + vGap - 7, fmtCenter)
                e.Graphics.DrawString("Host Sign.", fnt, Brushes.Black, vPointX + vWidth + 5, vInitailHeight + vGap - 7, fmtRight)
                e.Graphics.DrawString("We appreciate your valuable comments and suggestions.", New System.Drawing.Font("Verdana", 7, FontStyle.Bold), Brushes.Black, vPointX + vWidth / 2, vInitailHeight + vGap + 5, fmtCenter)
                e.Graphics.DrawLine(New System.Drawing.Pen(Brushes.Black), vPointX - 5, vInitailHeight + (2 * vGap) + 5, vPointX + vWidth + 15, vInitailHeight + (2 * vGap) + 5)
                vInitailHeight = vInitailHeight + (2 * vGap)
                strBarcode = DtView(0)("TranId").ToString
                ' The pass number is left-padded with zeros to six digits and wrapped in
                ' asterisks, for example 42 becomes "*000042*". An ID of seven or more digits
                ' is kept whole without padding.
                strBarcode = "*" & strBarcode.PadLeft(6, "0"c) & "*"
                ' Passed to PrintField at y = 329, below the closing line at 324, with a smaller
                ' Arial 7 font.
                PrintField(GPID, Fields.Barcode, 3, strBarcode, New Font("Arial", 7, FontStyle.Regular), e, vPointX + 2, vInitailHeight + 10, vPointX + ((vWidth / 2) - 70), vInitailHeight + 10, 0, 0, False, True)
                ' No further data is read after this point. The instruction side below is fixed
                ' text only.
                DtView.Dispose()

                ' The instruction side starts at x = 320 + 35 = 355 with a tighter 14-unit gap.
                ' The title is centred at x = 320 + 160 + 40 = 520, y = 35.
                vPointX = vWidth + 35
                vInitailHeight = 45
                vGap = 14

                Dim fnst As New System.Drawing.Font("Verdana", 10, FontStyle.Bold, GraphicsUnit.Pixel)
                e.Graphics.DrawString("Instructions to be abided", fnst, Brushes.Black, vWidth + (vWidth / 2) + 40, vInitailHeight - 10, fmtCenter)
                ' Pixel units keep the text size fixed regardless of the printer's page unit. This
                ' matters because each rule is wrapped inside a 325-wide box.
                fnst = New System.Drawing.Font("Verdana", 9.5, FontStyle.Regular, GraphicsUnit.Pixel)
                Dim p1 As New Pen(Color.Black, 4)
                Dim r1 As Rectangle
                r1 = New Rectangle(vPointX, vInitailHeight + (1 * vGap) + 5, 2, 3)
                ' Each rule's box height is a whole number of gaps, and the next rule starts where
                ' the previous box ends. The rows are 1–3, 4–5, 6–7, 8–10, 11–12, 13–17 and 17–21
                ' times 14 below y = 45.
                e.Graphics.DrawString("All Visitors are required to display their Visitors Card while inside the company premises.Please get acknowledged your visitor pass with your host.", fnst, Brushes.Black, New RectangleF(vPointX + 10, vInitailHeight + (1 * vGap), 325, 3 * vGap))
                r1 = New Rectangle(vPointX, vInitailHeight + (4 * vGap) + 5, 2, 3)
                e.Graphics.DrawString("This pass is non transferable and valid for the period mentioned.", fnst, Brushes.Black, New RectangleF(vPointX + 10, vInitailHeight + (4 * vGap), 325, 2 * vGap))
                e.Graphics.DrawString("This Visitor’s Pass must be deposited at the Gate before leaving the premises.", fnst, Brushes.Black, New RectangleF(vPointX + 10, vInitailHeight + (6 * vGap), 325, 2 * vGap))
                e.Graphics.DrawString("Visitors are permitted to visit the place and person mentioned in the pass.Please follow all Safety & Security norms inside the premises. ", fnst, Brushes.Black, New RectangleF(vPointX + 10, vInitailHeight + (8 * vGap), 325, 3 * vGap))
                e.Graphics.DrawString("In case of any emergency intimate your Host / Security immediately.", fnst, Brushes.Black, New RectangleF(vPointX + 10, vInitailHeight + (11 * vGap), 325, 2 * vGap))
                e.Graphics.DrawString("Objectionable item (Explosive Material, Fire Arms, Weapons etc) are not permitted to be taken inside. Luggage and other objectionable items may please be deposited with security and may take it back on your return. ", fnst, Brushes.Black, New RectangleF(vPointX + 10, vInitailHeight + (13 * vGap), 325, 5 * vGap))
                e.Graphics.DrawString("Any articles taken inside must be intimated and obtained gate pass.Failure to do so will be their responsibility and they will not be allowed to take any articles back without proper returnable gate pass.", fnst, Brushes.Black, New RectangleF(vPointX + 10, vInitailHeight + (17 * vGap), 325, 5 * vGap))
            Else
                ' The error row records server time, current user, the pass row id, a fixed
                ' description and the first IP address of this host.
                clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime.ToString("MM/dd/yyyy hh:mm tt") & "'," & CALVAVEXLib.myUserId & "," + intRowid.ToString + _
                               ",'Printing the Gate Pass Header','Data Reader Has no Rows','PrintGatePass Procedure','Check code for printing the Header in gate pass','" & System.Net.Dns.GetHostByName(System.Net.Dns.GetHostName()).AddressList(0).ToString & "')")
            End If

        Catch ex As Exception
            ' The message is shown before the log insert runs, so the user sees the error even if
            ' logging also fails.
            MsgBox(ex.Message, MsgBoxStyle.Critical, CALVAVEXLib.strGlbApplicationName)
            ' Single quotes in the message and stack trace are doubled so they do not end the SQL
            ' string literals early.
            clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime.ToString("MM/dd/yyyy hh:mm tt") & "'," & CALVAVEXLib.myUserId & "," + intRowid.ToString + _
                                ",'Printing the Gate Pass Header','" & Replace(ex.Message, "'", "''") & "','PrintGatePass Procedure','" & Replace(ex.StackTrace, "'", "''") & "','" & System.Net.Dns.GetHostByName(System.Net.Dns.GetHostName()).AddressList(0).ToString & "')")
        End Try
    End Sub

#End Region

End Class
