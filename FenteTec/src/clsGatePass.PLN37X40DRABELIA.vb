Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.String
Imports System.IO
Imports System.Net

Partial Public Class clsGatePass

#Region "Declarations" '=====================================

#End Region

#Region "Printing" '=================================

    'Prints the visitor details and barcode of the gate pass on the pre-printed slip
    Public Sub PrintGPPLN37X40DRABELIA(ByVal intRowid As Integer, ByVal GPID As Integer, ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByRef PrintDoc As System.Drawing.Printing.PrintDocument)

        Dim strMatVisitor As String = ""
        Dim font As New Font("Arial", 8, FontStyle.Regular)
        'Sets the font to 8 pt Arial
        Dim boldFont As New Font(font, FontStyle.Bold)
        Dim Smallfont As New Font("Arial", 7, FontStyle.Regular)
        'Sets the font to 7 pt Arial
        Dim intTop As Integer = 5
        ' Set the left margin for printing
        Dim intLeft As Integer = 0
        ' Set the width of the printing area
        Dim intWidth As Integer = 340 - 2 * intLeft
        ' Set the height of the printing area
        Dim intHt As Integer = 394 - 2 * intTop
        'Set the spacing between printed lines
        Dim intLineSpace As Integer = 15

        Dim posY As Integer = 20

        Dim intImgHt As Short
        Dim intImgWt As Short

        intImgWt = 100
        intImgHt = 100

        ' This empty view is replaced by the query result before it is used.
        Dim ds As New DataView
        Dim StringFormat_CenterTop As New StringFormat()
        StringFormat_CenterTop.LineAlignment = StringAlignment.Near
        ' This format centres text horizontally on the x it is given, so the
        ' host name and designation are centred on intWidth / 2 = 170.
        StringFormat_CenterTop.Alignment = StringAlignment.Center
        Dim StringFormat_Right As New StringFormat()
        ' Right-aligned text ends at its x; the security signature ends at 340 - 5 = 335.
        StringFormat_Right.Alignment = StringAlignment.Far
        Dim strSql As String = ""

        Try
            ' tbl_Parameters is joined by a comma with no condition, and tbl_Transactionsub is
            ' left-joined, so several rows can come back; only the first row, ds(0), is printed.
            ' ISNULL makes Department and MeetingLocation empty strings rather than DBNull.
            strSql = "Select PR.CompanyLogo,PR.CompanyName,PR.CompanyAddress,TR.PersonsAccompanying,TR.TranId,TR.TokenNo,TR.VisitDate,TR.InTime,TR.VisitTime," & vbLf & _
                        "VM.VisitorPhoto,VM.VisitorName,VM.VisitorPhone,EX.ExtCompanyName as Organization,AD.ExtCompanyAddress as Address,Ad.ExtCompanyCity as City, " & vbLf & _
                        "AD.ExtCompanyPhone, TR.ExpectedDuration,TR.Purpose,TS.VehicleDetails,CT.CategoryName as VisitType,TS.MaterialWithVisitor,PR.Instructions, " & vbLf & _
                        "US.EmpFullName as EmpToMeet,Isnull(DT.CategoryName,'') as Department,Isnull(ML.CategoryName,'') as MeetingLocation " & vbLf & _
                        ", DS.CategoryName as Designation, Remarks " & _
                        " From tbl_Parameters PR,tbl_Transaction TR " & _
                        " left join tbl_categories CT on TR.VisitTypeID = CT.CategoryId and CT.CategoryType = 'Visit Type' " & vbLf & _
                        "left join tbl_VisitorMaster VM on TR.VisitorId=VM.VisitorId " & vbLf & _
                        "left join tbl_ExternalCompany EX on EX.ExtCompanyId = TR.VisitorCompanyId " & vbLf & _
                        "left join tbl_CompanyAddresses AD on AD.ExtCompanyId  = TR.VisitorCompanyId and TR.VisitorCompanyAddressId = AD.AddressId " & vbLf & _
                        "left join tbl_Transactionsub TS on TR.TranId = TS.TranId " & vbLf & _
                        "Left join tbl_Users US on TR.MainEmpToMeetId = US.UserId " & vbLf & _
                        "left join tbl_Categories DT on DT.CategoryId = Us.DepartmentID and DT.CategoryType='Department' " & vbLf & _
                        "left join tbl_Categories DS on DS.CategoryId = US.DesignationID and DS.CategoryType='Designation' " & vbLf & _
                        "left join tbl_Categories ML on ML.CategoryId = TR.MeetingLocation and ML.CategoryType='Meeting Location' " & vbLf & _
                        "where TR.TranId=" & intRowid & ""

            ' Only the first table of the returned DataSet is read; an empty result set still
            ' gives a table, which the row count below then catches.
            ds = clsFuncObj.GetDataset(strSql).Tables(0).DefaultView
            If ds.Table.Rows.Count > 0 Then

                ' The token sits near the top right: y = 5 + 15 + 10 = 30, with x values 225 and
                ' 285 passed as the two coordinate pairs.
                PrintField(GPID, Fields.TokenNo, 1, ds(0)("TokenNo").ToString, boldFont, e, intLeft + 225, intTop + 1 * intLineSpace + 10, intLeft + 285, intTop + 1 * intLineSpace + 10, 0, 0, True, False, Nothing, Nothing)
                'Token Number
                posY = intTop + 45
                ' Each label row draws its colon at x = 95 and hands the value x = 100, so all
                ' values line up just after the colons.
                e.Graphics.DrawString(":", font, Brushes.Black, intLeft + 95, posY)
                PrintField(GPID, Fields.GatePassNo, 1, ds(0)("TranId").ToString, boldFont, e, intLeft + 2, posY, intLeft + 100, posY, 0, 0, True, False, Nothing, Nothing)
                'Slip Number
                e.Graphics.DrawString(":", font, Brushes.Black, intLeft + 210, posY)
                ' CDate raises on a DBNull visit date, and the exception handler then logs it and
                ' shows a message.
                PrintField(GPID, Fields.IssueDate, 1, Format(CDate(ds(0)("VisitDate")), "dd/MM/yyyy"), boldFont, e, intLeft + 160, posY, intLeft + 215, posY, 0, 0, True, False, Nothing, Nothing)
                ' Date and time are joined into one string before parsing; "HH" is the 24-hour
                ' clock, so 14:30 prints as 14:30.
                PrintField(GPID, Fields.TimeIn, 1, Format(CDate(ds(0)("VisitDate") & " " & ds(0)("VisitTime")), "HH:mm"), boldFont, e, intLeft + 275, posY, intLeft + 275, posY, 0, 0, False, True, Nothing, Nothing)
                ' With posY = 5 + 45 = 50, this rule is drawn at y = 65, and the next block starts
                ' at 68.
                e.Graphics.DrawLine(Pens.Black, intLeft, posY + 1 * intLineSpace, intLeft + intWidth, posY + 1 * intLineSpace)
                'Date Of Entry

                posY = posY + 1 * intLineSpace + 3
                e.Graphics.DrawString(":", font, Brushes.Black, intLeft + 95, posY)
                PrintField(GPID, Fields.PersonName, 4, ds(0)("VisitorName").ToString, boldFont, e, intLeft + 2, posY, intLeft + 100, posY, 125, 12, True, False, Nothing, Nothing)
                ' The photo is printed only when a value is stored; otherwise the area to the
                ' right of the details stays blank.
                If Not IsDBNull(ds.Item(0)("VisitorPhoto")) Then
                    Dim Imgbuffer() As Byte = CType(ds(0)("VisitorPhoto"), Byte())
                    Dim strm As New MemoryStream(Imgbuffer)
                    Dim imgPhoto As Image = Image.FromStream(strm)
                    ' A 100 by 100 photo is right-aligned: x = 0 + 340 - 100 - 1 = 239.
                    PrintField(GPID, Fields.VisitorPhoto, 2, imgPhoto, font, e, intLeft + intWidth - intImgWt - 1, posY + 2, intLeft + intWidth - intImgWt - 2, posY + 2, intImgWt, intImgHt, False, True, Nothing, Nothing)
                    ' The stream is closed only after PrintField has used the image created from
                    ' it.
                    imgPhoto.Dispose()
                    strm.Close()
                End If
                e.Graphics.DrawString(":", font, Brushes.Black, intLeft + 95, posY + 1 * intLineSpace)
                PrintField(GPID, Fields.Organization, 4, ds(0)("Organization").ToString, boldFont, e, intLeft + 2, posY + 1 * intLineSpace, intLeft + 100, posY + 1 * intLineSpace, 125, 12, True, False, Nothing, Nothing)
                'Organization

                Dim strChar As String = ""
                ' The comma is used only when both Address and City are non-empty, so "12 Main St"
                ' plus "Pune" gives "12 Main St, Pune", while a missing part leaves a single
                ' space.
                strChar = IIf(ds(0)("Address").ToString <> "" And ds(0)("City").ToString <> "", ", ", " ")
                e.Graphics.DrawString(":", font, Brushes.Black, intLeft + 95, posY + 2 * intLineSpace)
                'Address/city
                PrintField(GPID, Fields.Address, 4, ds(0)("Address").ToString & strChar & ds(0)("City").ToString, font, e, intLeft + 2, posY + 2 * intLineSpace, intLeft + 100, posY + 2 * intLineSpace, 125, 40, True, False, Nothing, Nothing)
                ' posY moves past two label rows plus the 40-unit-high address box passed above;
                ' from 68 this gives 138.
                posY = posY + 2 * intLineSpace + 40
                e.Graphics.DrawString(":", font, Brushes.Black, intLeft + 95, posY)
                PrintField(GPID, Fields.Telephone, 1, ds(0)("ExtCompanyPhone").ToString, font, e, intLeft + 2, posY, intLeft + 100, posY, 0, 0, True, False, Nothing, Nothing)
                'Contact No
                e.Graphics.DrawString(":", font, Brushes.Black, intLeft + 95, posY + 1 * intLineSpace)
                PrintField(GPID, Fields.Vehicle, 1, ds(0)("VehicleDetails").ToString, font, e, intLeft + 2, posY + 1 * intLineSpace, intLeft + 100, posY + 1 * intLineSpace, 0, 0, True, False, Nothing, Nothing)
                'Vehicle Details
                e.Graphics.DrawString(":", font, Brushes.Black, intLeft + 95, posY + 2 * intLineSpace)
                PrintField(GPID, Fields.VisitType, 1, ds(0)("VisitType").ToString, font, e, intLeft + 2, posY + 2 * intLineSpace, intLeft + 100, posY + 2 * intLineSpace, 0, 0, True, False, Nothing, Nothing)
                'Visit Type
                e.Graphics.DrawLine(Pens.Black, intLeft, posY + 3 * intLineSpace, intLeft + intWidth, posY + 3 * intLineSpace)

                ' The rule drawn above sits at 138 + 45 = 183, so this block starts at 186.
                posY = posY + 3 * intLineSpace + 3
                e.Graphics.DrawString(":", font, Brushes.Black, intLeft + 95, posY)
                PrintField(GPID, Fields.Accompany, 1, ds(0)("PersonsAccompanying").ToString, font, e, intLeft + 2, posY, intLeft + 100, posY, 0, 0, True, False, Nothing, Nothing)
                'Accompanied By
                e.Graphics.DrawString(":", font, Brushes.Black, intLeft + 95, posY + 1 * intLineSpace)
                PrintField(GPID, Fields.ToMeet, 1, ds(0)("EmpToMeet").ToString, boldFont, e, intLeft + 2, posY + 1 * intLineSpace, intLeft + 100, posY + 1 * intLineSpace, 0, 0, True, False, Nothing, Nothing)
                'Person to Meet Name
                If ds(0)("MeetingLocation") <> "" Then
                    ' The location is appended on the host row at x = 220, after the host name.
                    PrintField(GPID, Fields.MeetingLocation, 1, " at " & ds(0)("MeetingLocation"), font, e, intLeft + 2, posY + 1 * intLineSpace, intLeft + 220, posY + 1 * intLineSpace, 0, 0, True, False, Nothing, Nothing)
                End If
                e.Graphics.DrawString(":", font, Brushes.Black, intLeft + 95, posY + 2 * intLineSpace)
                PrintField(GPID, Fields.Department, 1, ds(0)("Department"), font, e, intLeft + 2, posY + 2 * intLineSpace, intLeft + 100, posY + 2 * intLineSpace, 0, 0, True, False, Nothing, Nothing)
                'Department
                e.Graphics.DrawString(":", font, Brushes.Black, intLeft + 95, posY + 3 * intLineSpace)
                PrintField(GPID, Fields.Purpose, 1, ds(0)("Purpose").ToString, font, e, intLeft + 2, posY + 3 * intLineSpace, intLeft + 100, posY + 3 * intLineSpace, 0, 0, True, False, Nothing, Nothing)
                'Purpose of Visit
                e.Graphics.DrawLine(Pens.Black, intLeft, posY + 4 * intLineSpace, intLeft + intWidth, posY + 4 * intLineSpace)
                ' The rule drawn above sits at 186 + 60 = 246, so the material block starts at
                ' 249.
                posY = posY + 4 * intLineSpace + 3
                strMatVisitor = "Material with the visitor : " & ds(0)("MaterialWithVisitor").ToString
                ' The material text gets a box the full width less 4 units (336) and 50 units
                ' high, so long lists can run onto more lines.
                PrintField(GPID, Fields.Material, 4, strMatVisitor, font, e, intLeft + 2, posY, intLeft + 2, posY, intWidth - 4, 50, False, True, Nothing, Nothing)
                'Material Details
                e.Graphics.DrawString(":", font, Brushes.Black, intLeft + 119, posY + 2 * intLineSpace - 5)
                PrintField(GPID, Fields.Remarks, 1, ds(0)("Remarks").ToString, font, e, intLeft + 2, posY + 2 * intLineSpace - 5, intLeft + 125, posY + 2 * intLineSpace - 5, 0, 0, True, False, Nothing, Nothing)
                'Remarks
                e.Graphics.DrawLine(Pens.Black, intLeft, posY + intLineSpace + 25, intLeft + intWidth, posY + intLineSpace + 25)

                ' From 249 this gives 294, so the signature captions are drawn at 294 + 15 - 7 =
                ' 302.
                posY = posY + intLineSpace + 30
                PrintField(GPID, Fields.Visitorsign, 1, "(Visitor Sign.)", font, e, intLeft + 2, posY + intLineSpace, intLeft + 2, posY + intLineSpace - 7, 0, 0, False, False, Nothing, Nothing)
                ' The host's name is printed in brackets, centred under the middle signature
                ' space.
                e.Graphics.DrawString("(" & ds(0)("EmpToMeet") & ")", font, Brushes.Black, intLeft + (intWidth / 2), posY + intLineSpace - 7, StringFormat_CenterTop)
                e.Graphics.DrawString("(Security Sign.)", font, Brushes.Black, intLeft + intWidth - 5, posY + intLineSpace - 7, StringFormat_Right)
                ' A null designation prints only the department; otherwise it prints, for example,
                ' "Manager , Sales" in 7 pt.
                e.Graphics.DrawString(IIf(IsDBNull(ds(0)("Designation")), "", ds(0)("Designation") & " , ") & ds(0)("Department"), Smallfont, Brushes.Black, intLeft + (intWidth / 2), posY + intLineSpace + 3, StringFormat_CenterTop)
                e.Graphics.DrawLine(Pens.Black, intLeft, posY + 2 * intLineSpace, intLeft + intWidth, posY + 2 * intLineSpace)


                ' The rule drawn above sits at 294 + 30 = 324, so the barcode starts at y = 329.
                posY = posY + 2 * intLineSpace + 5
                Dim strThirdBarcode As String = ds(0)("TranId").ToString
                ' TranId is left-padded with zeros to six digits and wrapped in asterisks, so 42
                ' becomes "*000042*". A longer id is wrapped in asterisks without padding.
                strThirdBarcode = "*" & strThirdBarcode.PadLeft(6, "0"c) & "*"
                ' The barcode x is 340 / 2 - 70 = 100.
                PrintField(GPID, Fields.Barcode, 3, strThirdBarcode, Smallfont, e, intLeft + 2, posY, intLeft + (intWidth / 2 - 70), posY, 0, 0, False, True, Nothing, Nothing)

                ds.Dispose()

            Else
                ' A missing transaction row raises no error on screen; instead a row is logged
                ' with the server time, the user, the requested id and the first address of this
                ' host.
                clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & GetServerTime().ToString("MM/dd/yyyy hh:mm tt") & "'," & myUserId & "," & intRowid & ",'Printing the Gate Pass Header','Data Reader Has no Rows','PrintGatePass Procedure','Check code for printing the Header in gate pass','" & Dns.GetHostByName(Dns.GetHostName).AddressList(0).ToString & "')")
            End If

        Catch ex As Exception
            ' The message box is shown before the log insert, so the user sees the error even if
            ' logging fails.
            MsgBox(ex.Message, MsgBoxStyle.Critical, strGlbApplicationName)
            ' Single quotes in the message and stack trace are doubled so that they stay inside
            ' the SQL string literals.
            clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & GetServerTime().ToString("MM/dd/yyyy hh:mm tt") & "'," & myUserId & "," & intRowid & ",'Printing the Gate Pass Header','" & Strings.Replace(ex.Message, "'", "''") & "','PrintGatePass Procedure','" & Strings.Replace(ex.StackTrace, "'", "''") & "','" & Dns.GetHostByName(Dns.GetHostName).AddressList(0).ToString & "')")
        End Try
        boldFont.Dispose()
        Smallfont.Dispose()
        font.Dispose()
    End Sub


#End Region

End Class
