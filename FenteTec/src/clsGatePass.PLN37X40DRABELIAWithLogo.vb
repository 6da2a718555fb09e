Option Strict Off
Option Explicit On
Imports System.Data.SqlClient
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports System.Net.Mail
Imports System.Security.Cryptography
Imports System.IO
Partial Public Class clsGatePass
#Region "Print Gate Pass"
    Public Sub PrintGPPLN37X40DRABELIAWithLogo(ByVal intRowid As Integer, ByVal GPID As Integer, ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByRef PrintDoc As System.Drawing.Printing.PrintDocument)
        Dim FontLbl, FontFld, FontRem As Font, sf, sfrs, sflow As StringFormat
        Dim totalWidth As Integer
        Dim leftMargin As Integer
        Dim topMargin As Integer
        Dim Tokenno As Integer
        Dim txtBox1Height, txtBox1Width As Integer
        Dim ds As DataView
        Dim LineTop As Integer
        Dim strSql As String
        Dim intMaxImgheight As Int16
        Dim intMaxImgwidth As Int16
        Dim printVariable As String = ""
        FontLbl = New Font("Arial", 8, FontStyle.Regular)
        FontFld = New Font("Arial", 7, FontStyle.Regular)
        FontRem = New Font("Arial", 7, FontStyle.Regular)
        topMargin = 5
        leftMargin = 0
        ' With leftMargin 0 the card is 340 wide; txtBox1Height is 394 - 10 = 384.
        totalWidth = 340 - (2 * leftMargin)
        txtBox1Height = 394 - (2 * topMargin)

        ' Row height: every following field sits a whole number of 15-unit rows below the current
        ' LineTop.
        Dim ht As Integer = 15
        Tokenno = 20

        intMaxImgheight = 100
        intMaxImgwidth = 100
        ds = New DataView
        With e
            ' The border starts at y 1 (topMargin 5 - 4) and is 382 high, so it ends at y 383,
            ' inside the 384-unit height.
            .Graphics.DrawRectangle(New Pen(Brushes.Black), leftMargin + 1, topMargin - 4, totalWidth, txtBox1Height - 2)
        End With

        sf = New StringFormat
        ' sf centres text horizontally, so the x passed with it is the middle of the text. It is
        ' used for the address and for the host name and designation under the signature line.
        sf.LineAlignment = StringAlignment.Near : sf.Alignment = StringAlignment.Center : sf.FormatFlags = StringFormatFlags.FitBlackBox
        sfrs = New StringFormat
        ' sfrs right-aligns, so the security caption drawn with it ends at the x given.
        sfrs.Alignment = StringAlignment.Far

        strSql = ""
        Try
            strSql = "Select PR.CompanyLogo,PR.CompanyName,PR.CompanyAddress,TR.PersonsAccompanying,TR.TranId,TR.TokenNo,TR.VisitDate,TR.InTime,TR.VisitTime," & vbLf & _
                "VM.VisitorPhoto,VM.VisitorName,VM.VisitorPhone,EX.ExtCompanyName as Organization,AD.ExtCompanyAddress as Address,Ad.ExtCompanyCity as City, " & vbLf & _
                "AD.ExtCompanyPhone, TR.ExpectedDuration,TR.Purpose,TS.VehicleDetails,CT.CategoryName as VisitType,TS.MaterialWithVisitor,PR.Instructions, " & vbLf & _
                "US.EmpFullName as EmpToMeet,Isnull(DT.CategoryName,'') as Department,Isnull(ML.CategoryName,'') as MeetingLocation " & vbLf & _
                ", DS.CategoryName as Designation, Remarks " & _
                " From tbl_Parameters PR,tbl_Transaction TR  left join tbl_categories CT on TR.VisitTypeID = CT.CategoryId and CT.CategoryType = 'Visit Type' " & vbLf & _
                "left join tbl_VisitorMaster VM on TR.VisitorId=VM.VisitorId " & vbLf & _
                "left join tbl_ExternalCompany EX on EX.ExtCompanyId = TR.VisitorCompanyId " & vbLf & _
                "left join tbl_CompanyAddresses AD on AD.ExtCompanyId  = TR.VisitorCompanyId and TR.VisitorCompanyAddressId = AD.AddressId " & vbLf & _
                "left join tbl_Transactionsub TS on TR.TranId = TS.TranId " & vbLf & _
                "Left join tbl_Users US on TR.MainEmpToMeetId = US.UserId " & vbLf & _
                "left join tbl_Categories DT on DT.CategoryId = Us.DepartmentID and DT.CategoryType='Department' " & vbLf & _
                "left join tbl_Categories DS on DS.CategoryId = US.DesignationID and DS.CategoryType='Designation' " & vbLf & _
                "left join tbl_Categories ML on ML.CategoryId = TR.MeetingLocation and ML.CategoryType='Meeting Location' " & vbLf & _
                "where TR.TranId=" & intRowid
            ' The query filters on TranId, so at most the first row, ds(0), is read below.
            ds = clsFuncObj.GetDataset(strSql).Tables(0).DefaultView

            If ds.Table.Rows.Count > 0 Then

                If Not (IsDBNull(ds(0)("CompanyLogo"))) Then
                    Dim imgSig() As Byte
                    imgSig = ds(0)("CompanyLogo")
                    Using ms As New MemoryStream(imgSig)
                        ' The logo is drawn at a fixed 50 by 50 in the top-left corner, whatever its
                        ' own size.
                        Using imgLogo As Image = Image.FromStream(ms)
                            e.Graphics.DrawImage(imgLogo, leftMargin + 5, topMargin + 2 - 5, 50, 50)
                        End Using
                    End Using
                End If
                e.Graphics.DrawString(ds(0)("CompanyName").ToString, New Font("Arial", 13, FontStyle.Bold), Brushes.Black, New RectangleF(leftMargin + 105, topMargin - 4, totalWidth - 88, 18))
                e.Graphics.DrawString(ds(0)("CompanyAddress").ToString, FontFld, Brushes.Black, New RectangleF(leftMargin + 60, topMargin + ht - 2, totalWidth - 112, 34), sf)
                ' The token number sits at the right of the header; the second coordinate pair, x
                ' 285, y 28, is where PrintField puts the value.
                PrintField(GPID, Fields.TokenNo, 1, ds(0)("TokenNo").ToString, New Font(FontLbl, FontStyle.Bold), e, leftMargin + 225, topMargin + (1 * ht) + 8, leftMargin + 285, topMargin + (1 * ht) + 8)

                ' The first data row starts at y 50, below the 50-unit logo.
                LineTop = topMargin + 45
                ' Each colon is drawn 5 units left of the value position passed to PrintField,
                ' here x 95 against x 100.
                e.Graphics.DrawString(":", FontLbl, Brushes.Black, leftMargin + 95, LineTop)

                PrintField(GPID, Fields.GatePassNo, 1, ds(0)("TranId").ToString, New Font(FontLbl, FontStyle.Bold), e, leftMargin + 2, LineTop, leftMargin + 100, LineTop)

                e.Graphics.DrawString(":", FontLbl, Brushes.Black, leftMargin + 210, LineTop)
                PrintField(GPID, Fields.IssueDate, 1, Format(CDate(ds(0)("VisitDate")), "dd/MM/yyyy"), New Font(FontLbl, FontStyle.Bold), e, leftMargin + 160, LineTop, leftMargin + 215, LineTop)
                ' Date and time are joined into one string before CDate. The "HH" pattern gives a
                ' 24-hour clock, so a visit at 14:30 prints 14:30.
                PrintField(GPID, Fields.TimeIn, 1, Format(CDate(ds(0)("VisitDate") & " " & ds(0)("VisitTime")), "HH:mm"), New Font(FontLbl, FontStyle.Bold), e, leftMargin + 275, LineTop, leftMargin + 275, LineTop, 0, 0, False, True)

                e.Graphics.DrawLine(New Pen(Brushes.Black), leftMargin + 1, LineTop + (1 * ht), leftMargin + totalWidth, LineTop + (1 * ht))
                ' Moves to y 68 for the visitor block: 50 + 15 + 3.
                LineTop = LineTop + (1 * ht) + 3

                e.Graphics.DrawString(":", FontLbl, Brushes.Black, leftMargin + 95, LineTop)
                PrintField(GPID, Fields.PersonName, 4, ds(0)("VisitorName").ToString, New Font(FontLbl, FontStyle.Bold), e, leftMargin + 2, LineTop, leftMargin + 100, LineTop, 125, 12)

                If Not (IsDBNull(ds(0)("VisitorPhoto"))) Then
                    Dim imgSig() As Byte
                    imgSig = ds(0)("VisitorPhoto")
                    Dim ms As New MemoryStream(imgSig)

                    ' The photo is placed 100 by 100 against the right border, from x 239 to 339,
                    ' so it sits beside the visitor rows.
                    Using imgPhoto As Image = Image.FromStream(ms)
                        PrintField(GPID, Fields.VisitorPhoto, 2, imgPhoto, FontLbl, e, leftMargin + totalWidth - intMaxImgwidth - 1, LineTop + 2, leftMargin + totalWidth - intMaxImgwidth - 2, LineTop + 2, intMaxImgwidth, intMaxImgheight, False, True)
                    End Using

                    ms.Close()
                End If

                e.Graphics.DrawString(":", FontLbl, Brushes.Black, leftMargin + 95, LineTop + (1 * ht))
                PrintField(GPID, Fields.Organization, 4, ds(0)("Organization").ToString, New Font(FontLbl, FontStyle.Bold), e, leftMargin + 2, LineTop + (1 * ht), leftMargin + 100, LineTop + (1 * ht), 125, 12)
                Dim varS As String = ""
                ' The comma separator is used only when both Address and City are present;
                ' otherwise a space joins them. Address "A" with City "B" gives "A, B", and an
                ' empty City gives "A ".
                varS = IIf(ds(0)("Address").ToString <> "" And ds(0)("City").ToString <> "", ", ", " ")

                e.Graphics.DrawString(":", FontLbl, Brushes.Black, leftMargin + 95, LineTop + (2 * ht))
                ' The address gets a 125 by 40 box, so it can wrap over about three rows.
                PrintField(GPID, Fields.Address, 4, ds(0)("Address").ToString & varS & ds(0)("City").ToString, FontLbl, e, leftMargin + 2, LineTop + (2 * ht), leftMargin + 100, LineTop + (2 * ht), 125, 40)

                ' Skips the two rows above plus the 40-unit address box: 68 + 30 + 40 = 138.
                LineTop = LineTop + (2 * ht) + 40
                e.Graphics.DrawString(":", FontLbl, Brushes.Black, leftMargin + 95, LineTop)
                PrintField(GPID, Fields.Telephone, 1, ds(0)("ExtCompanyPhone").ToString, FontLbl, e, leftMargin + 2, LineTop, leftMargin + 100, LineTop)

                e.Graphics.DrawString(":", FontLbl, Brushes.Black, leftMargin + 95, LineTop + (1 * ht))
                PrintField(GPID, Fields.Vehicle, 1, ds(0)("VehicleDetails").ToString, FontLbl, e, leftMargin + 2, LineTop + (1 * ht), leftMargin + 100, LineTop + (1 * ht))
                e.Graphics.DrawString(":", FontLbl, Brushes.Black, leftMargin + 95, LineTop + (2 * ht))
                PrintField(GPID, Fields.VisitType, 1, ds(0)("VisitType").ToString, FontLbl, e, leftMargin + 2, LineTop + (2 * ht), leftMargin + 100, LineTop + (2 * ht))
                e.Graphics.DrawLine(New Pen(Brushes.Black), leftMargin + 1, LineTop + (3 * ht), leftMargin + totalWidth, LineTop + (3 * ht))
                ' Divider at 138 + 45 = 183; the host block starts at 186.
                LineTop = LineTop + (3 * ht) + 3

                e.Graphics.DrawString(":", FontLbl, Brushes.Black, leftMargin + 95, LineTop)
                PrintField(GPID, Fields.Accompany, 1, ds(0)("PersonsAccompanying").ToString, FontLbl, e, leftMargin + 2, LineTop, leftMargin + 100, LineTop)

                e.Graphics.DrawString(":", FontLbl, Brushes.Black, leftMargin + 95, LineTop + (1 * ht))
                Dim strNew As String = ""
                ' A DBNull host gives an empty name through ToString.
                ' Names of 17 characters or fewer pass whole, while longer ones keep their first
                ' 17, so a 20-character name prints 17.
                strNew = ds(0)("EmpToMeet").ToString
                If strNew.Length > 17 Then
                    strNew = strNew.Substring(0, 17)
                End If
                PrintField(GPID, Fields.ToMeet, 1, strNew, New Font(FontLbl, FontStyle.Bold), e, leftMargin + 2, LineTop + (1 * ht), leftMargin + 100, LineTop + (1 * ht))
                ' MeetingLocation and Department come from Isnull(...,'') in the query, so they
                ' are strings here and never DBNull.
                If ds(0)("MeetingLocation") <> "" Then
                    ' The meeting location follows the host name on the same row, starting at x
                    ' 220.
                    PrintField(GPID, Fields.MeetingLocation, 4, " at " & ds(0)("MeetingLocation"), New Font(FontLbl, FontStyle.Regular), e, leftMargin + 2, LineTop + (1 * ht), leftMargin + 220, LineTop + (1 * ht), 125, 10, False, True)
                End If

                e.Graphics.DrawString(":", FontLbl, Brushes.Black, leftMargin + 95, LineTop + (2 * ht))
                PrintField(GPID, Fields.Department, 1, ds(0)("Department"), FontLbl, e, leftMargin + 2, LineTop + (2 * ht), leftMargin + 100, LineTop + (2 * ht))

                e.Graphics.DrawString(":", FontLbl, Brushes.Black, leftMargin + 95, LineTop + (3 * ht))
                PrintField(GPID, Fields.Purpose, 1, ds(0)("Purpose").ToString, FontLbl, e, leftMargin + 2, LineTop + (3 * ht), leftMargin + 100, LineTop + (3 * ht))
                e.Graphics.DrawLine(New Pen(Brushes.Black), leftMargin + 1, LineTop + (4 * ht), leftMargin + totalWidth, LineTop + (4 * ht))
                ' Divider at 186 + 60 = 246; the material block starts at 249.
                LineTop = LineTop + (4 * ht) + 3
                printVariable = "Material with the visitor : " & ds(0)("MaterialWithVisitor").ToString

                ' A full-width box, 336 wide and 50 high, lets the material text wrap before the
                ' remarks row.
                PrintField(GPID, Fields.Material, 4, printVariable, FontLbl, e, leftMargin + 2, LineTop, leftMargin + 2, LineTop, totalWidth - 4, 50, False, True)
                e.Graphics.DrawString(":", FontLbl, Brushes.Black, leftMargin + 119, LineTop + (2 * ht) - 5)
                ' Remarks sit 25 units into the material box (y 274), with their colon at x 119,
                ' further right than the other colons.
                PrintField(GPID, Fields.Remarks, 1, ds(0)("Remarks").ToString, FontLbl, e, leftMargin + 2, LineTop + (2 * ht) - 5, leftMargin + 125, LineTop + (2 * ht) - 5)
                e.Graphics.DrawLine(New Pen(Brushes.Black), leftMargin + 1, LineTop + (1 * ht) + 25, leftMargin + totalWidth, LineTop + (1 * ht) + 25)
                ' Divider at 249 + 40 = 289; the signature captions are laid out from LineTop 294.
                LineTop = LineTop + (1 * ht) + 30
                ' The second y is 7 units higher, so the visitor caption lines up with the host
                ' and security captions at y 302.
                PrintField(GPID, Fields.Visitorsign, 1, "(Visitor Sign.)", FontLbl, e, leftMargin + 2, LineTop + (1 * ht), leftMargin + 2, LineTop + (1 * ht) - 7, 0, 0, False)

                ' The host name is centred at x 170 under the middle signature space.
                e.Graphics.DrawString("(" & ds(0)("EmpToMeet") & ")", FontLbl, Brushes.Black, leftMargin + (totalWidth / 2), LineTop + (1 * ht) - 7, sf)
                e.Graphics.DrawString("(Security Sign.)", FontLbl, Brushes.Black, leftMargin + totalWidth - 5, LineTop + (1 * ht) - 7, sfrs)
                ' A null Designation leaves only the department. Otherwise it prints "Designation
                ' , Department" centred one line lower in the smaller font.
                e.Graphics.DrawString(IIf(IsDBNull(ds(0)("Designation")), "", ds(0)("Designation") & " , ") & ds(0)("Department"), FontRem, Brushes.Black, leftMargin + (totalWidth / 2), LineTop + (1 * ht) + 3, sf)

                e.Graphics.DrawLine(New Pen(Brushes.Black), leftMargin + 1, LineTop + (2 * ht), leftMargin + totalWidth, LineTop + (2 * ht))

                LineTop = LineTop + (2 * ht) + 5
                strSql = ds(0)("TranId").ToString
                ' The TranId is left-padded with zeros to six digits and wrapped in asterisks, so
                ' 427 becomes "*000427*". A TranId of six digits or more gets no padding and is
                ' kept whole.
                strSql = "*" & (Mid("000000", 1, Math.Max(0, 6 - Len(strSql)))) & strSql & "*"
                ' The barcode starts 70 units left of the card's centre, at y 329 below the last
                ' divider.
                PrintField(GPID, Fields.Barcode, 3, strSql, New Font("Arial", 7, FontStyle.Regular), e, leftMargin + 2, LineTop, leftMargin + (totalWidth / 2 - 70), LineTop, 0, 0, False, True)
                ds.Dispose()
            Else
                ' Writes the server time, current user, row id, fixed description texts and the
                ' first address of the local host into tbl_ErrorLog.
                clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime().ToString("MM/dd/yyyy hh:mm tt") & "'," & CALVAVEXLib.myUserId & "," & intRowid & ",'Printing the Gate Pass Header','Data Reader Has no Rows','PrintGatePass Procedure','Check code for printing the Header in gate pass','" & System.Net.Dns.GetHostByName(System.Net.Dns.GetHostName()).AddressList(0).ToString & "')")

            End If

        Catch ex As Exception
            ' The message box is shown before the log insert, so the insert runs only after the
            ' user closes it.
            MsgBox(ex.Message, MsgBoxStyle.Critical, CALVAVEXLib.strGlbApplicationName)
            ' Single quotes in the message and stack trace are doubled so they stay inside their
            ' SQL string literals.
            clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime().ToString("MM/dd/yyyy hh:mm tt") & "'," & CALVAVEXLib.myUserId & "," & intRowid & ",'Printing the Gate Pass Header','" & Replace(ex.Message, "'", "''") & "','PrintGatePass Procedure','" & Replace(ex.StackTrace, "'", "''") & "','" & System.Net.Dns.GetHostByName(System.Net.Dns.GetHostName()).AddressList(0).ToString & "')")
        End Try


    End Sub



#End Region
End Class
