Option Strict Off
Option Explicit On
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Drawing
Imports System.Drawing.Printing

Imports CrystalDecisions
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports System.IO

Partial Public Class clsGatePass

#Region " Excel Cropm29X19 Printing "
    ''' <summary>
    ''' Draws the pass for the visit whose TranId is intRowid onto e.Graphics in one page call, at
    ''' absolute positions from a zero margin in the Graphics' current page units. GPID is passed
    ''' unchanged to PrintField for the barcode.
    ''' </summary>
    Sub Print_General_Excel_Crop_7X4(ByVal intRowid As Integer, ByVal GPID As Integer, ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByRef PrintDoc As System.Drawing.Printing.PrintDocument)
        Dim strSQL As String
        Dim strTempSQL As String = ""
        Dim dsData As DataView
        Dim strFormat As String

        Dim oGateFont As New Font("Arial", 8, FontStyle.Regular)
        Dim FontCommon As New Font("Arial", 10, FontStyle.Regular)
        Dim Fontsmall As New Font("Arial", 7, FontStyle.Regular)
        Dim FontHeader As New Font("Verdana", 10, FontStyle.Bold)
        Dim FontVisitorType As New Font("Verdana", 9, FontStyle.Regular)
        Dim FontTitle As New Font("Verdana", 9, FontStyle.Bold)
        Dim oLinePen As New Pen(Brushes.Black)

        Dim TopMargin As Single
        Dim LeftMargin As Single
        Dim PrintHeight As Single
        Dim PrintWidth As Single
        Dim myUnderLine As Single
        Dim FromY As Single
        Dim StrContent As String
        Dim VisitorPhotoHeight, VisitorPhotoWidht As Single
        Dim myByte() As Byte
        Dim getString As String
        Dim myBarcode1 As String
        Dim VerSpace As Single
        TopMargin = 0
        LeftMargin = 0
        Dim Left1 As Single = LeftMargin
        ' Each half-row has three columns. The label is at Left1 (0), the colon at Left2 (105) and
        ' the value at Left3 (110). A second pair on the same row uses PrintSpan (200), PrintSpan2
        ' (235) and PrintSpan3 (240).
        Dim Left2 As Single = Left1 + 105
        Dim Left3 As Single = Left2 + 5
        Dim PrintSpan As Single = LeftMargin + 200
        Dim PrintSpan2 As Single = PrintSpan + 35
        Dim PrintSpan3 As Single = PrintSpan2 + 5
        '*****************************************
        '*            Start Printing             *
        '*****************************************
        PrintWidth = 370 - LeftMargin * 1
        ' With zero margins each half is 370 wide and the pass is 365 tall. Every later position
        ' is built from these and VerSpace (15), so changing one shifts the whole layout.
        PrintHeight = 365 - TopMargin * 1
        VerSpace = 15
        FromY = 15
        ' The photo is stretched into this 100 by 100 box whatever its own aspect ratio.
        VisitorPhotoHeight = 100
        VisitorPhotoWidht = 100
        dsData = New DataView
        ' The frame is two half-widths wide (740). The line at x = 370 splits it: text goes in the
        ' left half and the background bitmap in the right.
        e.Graphics.DrawRectangle(oLinePen, LeftMargin, TopMargin, PrintWidth * 2 + LeftMargin, PrintHeight)
        e.Graphics.DrawLine(oLinePen, LeftMargin + PrintWidth, TopMargin, PrintWidth + LeftMargin, TopMargin + PrintHeight)
        Dim StrFormat1 As New StringFormat
        StrFormat1.LineAlignment = StringAlignment.Near
        ' Centred horizontally and top-aligned inside its rectangle; used for the company name,
        ' company address and title lines.
        StrFormat1.Alignment = StringAlignment.Center

        Dim strFormat2 As New StringFormat
        strFormat2.Alignment = StringAlignment.Far

        strSQL = ""
        StrContent = ""
        Dim myUnderline2 As Single

        '!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!
        '!!!!!!!!!!!!!!!				Header						!!!!!!!!!!!!!!!!!!!!!!
        '!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!
        ' *******************  Header
        Try
            ' Returns one row per visit. tbl_Parameters is comma-joined without a key, so its
            ' company name and address come along on every result. If that table holds several
            ' rows, several rows come back and only the first is drawn. Every other table is
            ' left-joined, so a visit with no visitor, host, company or category still returns a
            ' row, with DBNull in those columns.
            strSQL = "Select PR.CompanyLogo,PR.CompanyName,PR.CompanyAddress,TR.PersonsAccompanying,TR.TranId,TR.TokenNo,TR.VisitDate,TR.InTime,TR.VisitTime,isnull(GateName,'') Gate, " & vbLf & _
           "VM.VisitorPhoto,VM.VisitorName,VT.CategoryName 'Visitortype',VM.VisitorPhone,EX.ExtCompanyName as Organization,AD.ExtCompanyAddress as Address,Ad.ExtCompanyCity as City, " & vbLf & _
           "VM.VisitorPhone as [ExtCompanyPhone], TR.ExpectedDuration,TR.Purpose,TS.VehicleDetails,CT.CategoryName as VisitType,TS.MaterialWithVisitor,PR.Instructions, " & vbLf & _
           "US.EmpFullName as EmpToMeet,Isnull(DT.CategoryName,'') as Department,Isnull(ML.CategoryName,'') as MeetingLocation " & vbLf & _
           ", DS.CategoryName as Designation, Remarks , TR.PersonsAccompanying From tbl_Parameters PR,tbl_Transaction TR " & _
           " left join tbl_categories CT on TR.VisitTypeID = CT.CategoryId and CT.CategoryType = 'Visit Type' " & vbLf & _
           "left join tbl_VisitorMaster VM on TR.VisitorId=VM.VisitorId " & vbLf & _
           "left join tbl_categories VT on TR.VisitorTypeID = VT.CategoryId " & vbLf & _
           "left join tbl_ExternalCompany EX on EX.ExtCompanyId = TR.VisitorCompanyId " & vbLf & _
           "left join tbl_CompanyAddresses AD on AD.ExtCompanyId  = TR.VisitorCompanyId and TR.VisitorCompanyAddressId = AD.AddressId " & vbLf & _
           "left join tbl_Transactionsub TS on TR.TranId = TS.TranId " & vbLf & _
           "Left join tbl_Users US on TR.MainEmpToMeetId = US.UserId " & vbLf & _
           "left join tbl_Categories DT on DT.CategoryId = Us.DepartmentID and DT.CategoryType='Department' " & vbLf & _
           "left join tbl_Categories DS on DS.CategoryId = US.DesignationID and DS.CategoryType='Designation' " & vbLf & _
           "left join tbl_Categories ML on ML.CategoryId = TR.MeetingLocation and ML.CategoryType='Meeting Location' " & vbLf & _
           "left join tbl_gates GT on GT.GateId = TR.ENTRYGATE  " & vbLf & _
           "where TR.TranId=" & intRowid

            ' Only the first table of the result set is read.
            dsData = clsFuncObj.GetDataset(strSQL).Tables(0).DefaultView

            ' An empty result skips all drawing and goes to the Else branch, which logs the
            ' missing row instead of raising an error.
            If dsData.Table.Rows.Count > 0 Then
                ' The company name is cut to its first 36 characters. A DBNull value becomes an
                ' empty string through ToString.
                If dsData.Item(0)("companyname").ToString.Length > 36 Then
                    StrContent = dsData.Item(0)("companyname").ToString.Substring(0, 36)
                Else
                    StrContent = dsData.Item(0)("companyname").ToString
                End If

                ' The header starts half a row down, at 7.5. The photo shares this top edge.
                FromY = TopMargin + VerSpace * 0.5

                ' The text box is PrintWidth minus the photo width, 370 - 100 = 270 wide and 25
                ' tall, with the text centred in it.
                e.Graphics.DrawString(StrContent, FontHeader, Brushes.Black, _
                New RectangleF(LeftMargin, FromY, PrintWidth - (VisitorPhotoWidht), 25), StrFormat1)

                ' The photo is optional, and a DBNull leaves its box blank. Otherwise it covers x
                ' 240 to 340 and y 7.5 to 107.5. Bytes that are not an image make Image.FromStream
                ' throw, which ends the drawing in the Catch.
                If Not IsDBNull(dsData.Item(0)("VisitorPhoto")) Then
                    myByte = dsData.Item(0)("VisitorPhoto")
                    Using mystream As New MemoryStream(myByte)
                        Using myPhoto As System.Drawing.Image = System.Drawing.Image.FromStream(mystream)
                            e.Graphics.DrawImage(myPhoto, PrintSpan3, FromY, VisitorPhotoWidht, VisitorPhotoHeight)
                        End Using
                    End Using
                End If

                ' **************************************
                FromY = FromY + VerSpace * 1.5
                ' The address gets the same 36-character cut and is drawn at y 30.
                If dsData.Item(0)("CompanyAddress").ToString.Length > 36 Then
                    StrContent = dsData.Item(0)("CompanyAddress").ToString.Substring(0, 36)
                Else
                    StrContent = dsData.Item(0)("CompanyAddress").ToString
                End If

                e.Graphics.DrawString(StrContent, FontHeader, Brushes.Black, _
                New RectangleF(LeftMargin, FromY, PrintWidth - (VisitorPhotoWidht), 25), StrFormat1)
                ' Running Y so far: 7.5 for the name and 30 for the address. Then 60 for the
                ' visitor type, 75 for the title, and 115 for the gate and date row.
                FromY = FromY + VerSpace * 2

                e.Graphics.DrawString(dsData.Item(0)("Visitortype").ToString, FontVisitorType, Brushes.Black, _
                New RectangleF(LeftMargin, FromY, PrintWidth, 15))
                FromY = FromY + VerSpace * 1

                e.Graphics.DrawString("Visitor Gate Pass", FontTitle, Brushes.Black, _
                 New RectangleF(LeftMargin, FromY, PrintWidth - 20, 15), StrFormat1)
                FromY = FromY + VerSpace * 2 + 10

                e.Graphics.DrawString("GATE", oGateFont, Brushes.Black, Left1, FromY)
                e.Graphics.DrawString(":", oGateFont, Brushes.Black, Left2, FromY)
                If Not IsDBNull(dsData.Item(0)("Gate")) Then
                    ' The gate name is cut to its first 15 characters.
                    If dsData.Item(0)("Gate").ToString.Length > 15 Then
                        e.Graphics.DrawString(dsData.Item(0)("Gate").ToString.Substring(0, 15), oGateFont, Brushes.Black, Left3, FromY)
                    Else
                        e.Graphics.DrawString(dsData.Item(0)("Gate").ToString, oGateFont, Brushes.Black, Left3, FromY)
                    End If
                End If

                e.Graphics.DrawString("DATE", oGateFont, Brushes.Black, PrintSpan, FromY)
                e.Graphics.DrawString(":", oGateFont, Brushes.Black, PrintSpan2, FromY)

                ' In the dd/MM/yyyy pattern, .NET replaces / with the current culture's date
                ' separator. A DBNull VisitDate makes CDate throw, which goes to the Catch.
                e.Graphics.DrawString(Format(CDate(dsData.Item(0)("VisitDate")), "dd/MM/yyyy"), oGateFont, Brushes.Black, PrintSpan3, FromY)


                FromY = FromY + VerSpace * 1
                e.Graphics.DrawString("GATE PASS NO", oGateFont, Brushes.Black, Left1, FromY)
                e.Graphics.DrawString(":", oGateFont, Brushes.Black, Left2, FromY)
                ' The pass number is the raw TranId, the same value that is zero-padded into the
                ' barcode below.
                e.Graphics.DrawString(dsData.Item(0)("TranId").ToString, oGateFont, Brushes.Black, Left3, FromY)

                e.Graphics.DrawString("TIME", oGateFont, Brushes.Black, PrintSpan, FromY)
                e.Graphics.DrawString(":", oGateFont, Brushes.Black, PrintSpan2, FromY)
                ' The date and time texts are joined and reparsed under the current culture. The
                ' result is shown with HH, a 24-hour clock, so 14:30 prints as 14:30.
                e.Graphics.DrawString(Format(CDate(dsData.Item(0)("VisitDate") & " " & dsData.Item(0)("VisitTime")), "HH:mm"), oGateFont, Brushes.Black, PrintSpan3, FromY)

                ' VerSpace * 2 - 15 is one row of 15, which puts the first rule at 145, under the
                ' 130 row.
                FromY = FromY + VerSpace * 2 - 15
                myUnderLine = 8
                myUnderline2 = 100
                e.Graphics.DrawLine(oLinePen, LeftMargin, FromY, LeftMargin + PrintWidth, FromY)


                FromY = FromY + VerSpace * 1

                e.Graphics.DrawString("NAME", oGateFont, Brushes.Black, Left1, FromY)
                e.Graphics.DrawString(":", oGateFont, Brushes.Black, Left2, FromY)
                e.Graphics.DrawString(dsData.Item(0)("VisitorName").ToString, oGateFont, Brushes.Black, Left3, FromY)

                FromY = FromY + VerSpace * 1

                Dim stringC1 As String = ""
                ' The separator is a comma only when both address and city are non-empty;
                ' otherwise it is a space. For example, "A" and "B" give "A, B", while "A" and ""
                ' give "A ".
                stringC1 = IIf(dsData.Item(0)("Address").ToString <> "" And dsData.Item(0)("City").ToString <> "", ", ", " ")
                e.Graphics.DrawString("ADDRESS", oGateFont, Brushes.Black, Left1, FromY)
                e.Graphics.DrawString(":", oGateFont, Brushes.Black, Left2, FromY)
                ' The address gets a box 200 wide and 30 tall, two rows, so long text wraps. Y
                ' then skips both rows, to 205.
                e.Graphics.DrawString(dsData.Item(0)("Address").ToString & stringC1 & dsData.Item(0)("City").ToString, oGateFont, Brushes.Black, New Rectangle(Left3, FromY, 200, VerSpace * 2))
                FromY = FromY + VerSpace * 2

                e.Graphics.DrawString("ORGANIZATION", oGateFont, Brushes.Black, Left1, FromY)
                e.Graphics.DrawString(":", oGateFont, Brushes.Black, Left2, FromY)
                e.Graphics.DrawString(dsData.Item(0)("Organization").ToString, oGateFont, Brushes.Black, Left3, FromY)
                FromY = FromY + VerSpace * 1

                e.Graphics.DrawString("CONTACT NO", oGateFont, Brushes.Black, Left1, FromY)
                e.Graphics.DrawString(":", oGateFont, Brushes.Black, Left2, FromY)
                e.Graphics.DrawString(dsData.Item(0)("VisitorPhone").ToString, oGateFont, Brushes.Black, Left3, FromY)

                FromY = FromY + VerSpace * 2 - 15
                ' The second rule falls at 235, one row below the contact line at 220.
                e.Graphics.DrawLine(oLinePen, LeftMargin, FromY, LeftMargin + PrintWidth, FromY)
                FromY = FromY + VerSpace * 1

                ' The host block fills rows 250, 265, 280 and 295.
                e.Graphics.DrawString("PERSON TO MEET", oGateFont, Brushes.Black, Left1, FromY)
                e.Graphics.DrawString(":", oGateFont, Brushes.Black, Left2, FromY)
                e.Graphics.DrawString(dsData.Item(0)("EmpToMeet").ToString, oGateFont, Brushes.Black, Left3, FromY)


                FromY = FromY + VerSpace * 1
                e.Graphics.DrawString("DEPARTMENT", oGateFont, Brushes.Black, Left1, FromY)
                e.Graphics.DrawString(":", oGateFont, Brushes.Black, Left2, FromY)
                e.Graphics.DrawString(dsData.Item(0)("Department").ToString, oGateFont, Brushes.Black, Left3, FromY)

                FromY = FromY + VerSpace * 1
                e.Graphics.DrawString("PURPOSE", oGateFont, Brushes.Black, Left1, FromY)
                e.Graphics.DrawString(":", oGateFont, Brushes.Black, Left2, FromY)
                e.Graphics.DrawString(dsData.Item(0)("Purpose").ToString, oGateFont, Brushes.Black, Left3, FromY)

                FromY = FromY + VerSpace * 1
                e.Graphics.DrawString("REASON", oGateFont, Brushes.Black, Left1, FromY)
                e.Graphics.DrawString(":", oGateFont, Brushes.Black, Left2, FromY)
                ' REASON shows the visit-type category name, while PURPOSE above shows the
                ' free-text Purpose column.
                e.Graphics.DrawString(dsData.Item(0)("VisitType").ToString, oGateFont, Brushes.Black, Left3, FromY)

                FromY = FromY + VerSpace * 1
                ' The third rule is at 310.
                e.Graphics.DrawLine(oLinePen, LeftMargin, FromY, LeftMargin + PrintWidth, FromY)

                ' Adding 40 puts the signature labels at 350, 15 above the 365 bottom edge.
                FromY = FromY + VerSpace * 2 + 10
                e.Graphics.DrawString("SECURITY SIGN", oGateFont, Brushes.Black, Left1, FromY)
                getString = dsData.Item(0)("tranid").ToString
                ' Pads the TranId with leading zeros to six characters and wraps it in asterisks.
                ' For TranId 123, Mid("000000", 1, 3) gives "000", so the result is "*000123*".
                myBarcode1 = "*" & Mid$("000000", 1, Math.Max(0, 6 - Len(getString))) & getString & "*"
                ' The barcode text goes to PrintField at x 105, y 330, which is 20 above the
                ' signature row.
                PrintField(GPID, Fields.Barcode, 3, myBarcode1, Fontsmall, e, Left2, FromY - 20, Left2, FromY - 20, 0, 0, False, True, 0, 0)
                e.Graphics.DrawString("VISITOR SIGN", oGateFont, Brushes.Black, PrintSpan3, FromY)

                ' The view is disposed once the fields are drawn; nothing below reads it.
                dsData.Dispose()

                ' *******************************************
                ' this draws image file into given area
                ' *******************************************
                Dim cropbaground As String = ""
                ' The background comes from Excel_Crop.BMP in the startup folder. If the file is
                ' absent, the right half stays empty and nothing is logged.
                cropbaground = Application.StartupPath & "\Excel_Crop.BMP"
                If System.IO.File.Exists(cropbaground) Then
                    ' Inset 5 units from the frame, at x 375 and y 5, and stretched to 360 by 355.
                    Using bgImage As Image = Image.FromFile(cropbaground)
                        e.Graphics.DrawImage(bgImage, LeftMargin + PrintWidth + 5, TopMargin + 5, PrintWidth - 10, PrintHeight - 10)
                    End Using
                End If

            Else
                ' The insert has no column list, so its values must follow tbl_ErrorLog's column
                ' order. The order is server time, user id, visit id, step, message, procedure,
                ' hint, and the first address of this host's DNS entry.
                clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime().ToString("MM/dd/yyyy hh:mm tt") & "'," & SMGLib.myUserId & "," & intRowid & ",'Printing the Gate Pass Header','Data Reader Has no Rows','PrintGatePass Procedure','Check code for printing the Header in gate pass','" & System.Net.Dns.GetHostByName(System.Net.Dns.GetHostName()).AddressList(0).ToString & "')")

            End If

        Catch ex As Exception
            ' The message box shows before logging. Whatever was drawn before the exception stays
            ' on the page.
            MsgBox(ex.Message, MsgBoxStyle.Critical, SMGLib.strGlbApplicationName)
            ' Single quotes in the message and stack trace are doubled so each stays inside its
            ' quoted SQL literal.
            clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime().ToString("MM/dd/yyyy hh:mm tt") & "'," & SMGLib.myUserId & "," & intRowid & ",'Printing the Gate Pass Header','" & Replace(ex.Message, "'", "''") & "','PrintGatePass Procedure','" & Replace(ex.StackTrace, "'", "''") & "','" & System.Net.Dns.GetHostByName(System.Net.Dns.GetHostName()).AddressList(0).ToString & "')")
        Finally
            oGateFont.Dispose()
            FontCommon.Dispose()
            Fontsmall.Dispose()
            FontHeader.Dispose()
            FontVisitorType.Dispose()
            FontTitle.Dispose()
            oLinePen.Dispose()
            StrFormat1.Dispose()
            strFormat2.Dispose()
        End Try

    End Sub
#End Region

End Class
