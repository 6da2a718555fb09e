Imports System.Data
Imports System.Drawing.Printing
Imports System.IO
Imports System.Data.OleDb
Imports System.Net


Partial Public Class clsGatePass

#Region "Print Field"


    ''' <summary>
    ''' Draws the credit-card pass for transaction intRowid onto e.Graphics inside a 330 by 220
    ''' frame: a header band, visitor rows, host rows with the photo beside them, then signature
    ''' labels, numbered instructions and the expected exit time at the bottom. GPID is passed
    ''' unchanged to every PrintField call.
    ''' </summary>
    Private Sub PrintGPCreditCard(ByVal intRowid As Integer, ByVal GPID As Integer, ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByRef PrintDoc As System.Drawing.Printing.PrintDocument)

        Dim SF As StringFormat
        Dim myDataView As DataView
        Dim sfont As Font, height As Integer, width As Integer, strSubSQL As String
        Dim footer As String, TokenNo As String
        Dim StartXTkn As Integer, StartYTkn As Integer, AuthSignHeight As Integer
        Dim MatWithVisitor As String = ""


        ' Every ordinary row uses this 7-point font and steps down by AuthSignHeight (12), so the
        ' rows are one text line apart.
        sfont = New Font("Arial", 7, FontStyle.Regular)
        StartYTkn = 50
        StartXTkn = 50
        height = 220 ' pixels
        width = 330 ' pixels
        AuthSignHeight = 12 'pixels

        Dim dblMainY As Integer = 50
        myDataView = New DataView()
        Dim currDate As Date = Today
        ' Every position below is an offset from these two values, so the card is drawn from the
        ' page origin.
        StartYTkn = 0
        StartXTkn = 0
        ' Both corner arguments are 0 here, so the frame runs from (0,0) to (330,220).
        e.Graphics.DrawRectangle(New System.Drawing.Pen(Brushes.Black), StartYTkn, StartXTkn, width, height)
        'draw border around Printer Border

        SF = New StringFormat()
        SF.LineAlignment = StringAlignment.Near
        ' Centred horizontally and top-aligned, so each string sits at the top of its RectangleF;
        ' only the company name and address use this format.
        SF.Alignment = StringAlignment.Center

        strSubSQL = ""
        Try
            ' tbl_Parameters is listed with no join condition, so each parameters row pairs with
            ' the transaction; only row 0 is ever read. Every other table is left-joined, so
            ' missing visitor, company, host or department data comes back as DBNull rather than
            ' dropping the row.
            strSubSQL = "Select PR.CompanyLogo,PR.CompanyName,PR.CompanyAddress,TR.PersonsAccompanying,TR.TranId,TR.TokenNo,TR.VisitDate,TR.InTime,TR.VisitTime," & _
                        vbLf & "VM.VisitorPhoto,VM.VisitorName,VM.VisitorPhone,EX.ExtCompanyName as Organization,AD.ExtCompanyAddress as Address,Ad.ExtCompanyCity, " & _
                        vbLf & "AD.ExtCompanyPhone, TR.ExpectedDuration,TR.Purpose,TS.VehicleDetails,CT.CategoryName as VisitType,TS.MaterialWithVisitor,PR.Instructions, " & _
                        vbLf & "US.EmpFullName as EmpToMeet,DT.CategoryName as Department " & _
                        vbLf & "From tbl_Parameters PR,tbl_Transaction TR  left join tbl_categories CT on TR.VisitTypeID = CT.CategoryId and CT.CategoryType = 'Visit Type' " & _
                        vbLf & "left join tbl_VisitorMaster VM on TR.VisitorId=VM.VisitorId " & _
                        vbLf & "left join tbl_ExternalCompany EX on EX.ExtCompanyId = TR.VisitorCompanyId " & _
                        vbLf & "left join tbl_CompanyAddresses AD on AD.ExtCompanyId  = TR.VisitorCompanyId and TR.VisitorCompanyAddressId = AD.AddressId " & _
                        vbLf & "left join tbl_Transactionsub TS on TR.TranId = TS.TranId " & _
                        vbLf & "Left join tbl_Users US on TR.MainEmpToMeetId = US.UserId " & _
                        vbLf & "left join tbl_Categories DT on DT.CategoryId = Us.DepartmentID " & _
                        vbLf & "where TR.TranId=" & intRowid

            myDataView = clsFuncObj.GetDataset(strSubSQL).Tables(0).DefaultView
            ' Zero rows means no transaction matched intRowid; the Else branch only logs, and the
            ' signature row and footer after the Try still print on the empty frame.
            If myDataView.Table.Rows.Count > 0 Then
                If (Not IsDBNull(myDataView(0)("CompanyLogo"))) Then
                    Dim byData() As Byte
                    Dim myStream As System.IO.MemoryStream
                    byData = myDataView(0)("CompanyLogo")
                    myStream = New System.IO.MemoryStream(byData)
                    ' The logo is squeezed into 50 by 35 at the top-left corner, just above the
                    ' header rule drawn at y=40.
                    Using logoImage As Image = Image.FromStream(myStream)
                        e.Graphics.DrawImage(logoImage, StartXTkn + 1, StartYTkn + 1, 50, 35)
                    End Using
                    myStream.Close()
                End If
                ' The name box starts at x=54, past the logo, and is 222 wide (330-108), leaving
                ' the right edge free for the "Visitor Pass" block at x=260.
                e.Graphics.DrawString(myDataView(0)("CompanyName").tostring, New Font("Arial", 10, FontStyle.Bold), Brushes.Black, New RectangleF(StartXTkn + 54, StartYTkn + 2, width - 108, 15), SF)

                e.Graphics.DrawString(myDataView(0)("CompanyAddress").tostring, sfont, Brushes.Black, New RectangleF(StartXTkn + 54, StartYTkn + AuthSignHeight + 4, width - 108, 20), SF)
                e.Graphics.DrawString("Visitor Pass", New Font("Arial", 7, FontStyle.Bold), Brushes.Black, StartXTkn + width - 70, StartYTkn + 2)
                PrintField(GPID, Fields.GatePassNo, 1, myDataView(0)("TranID").tostring, sfont, e, StartXTkn + width - 70, StartYTkn + 1 * AuthSignHeight + 2, StartXTkn + width - 30, StartYTkn + 1 * AuthSignHeight + 2)
                PrintField(GPID, Fields.TokenNo, 1, myDataView(0)("TokenNo").tostring, sfont, e, StartXTkn + width - 70, StartYTkn + 2 * AuthSignHeight + 1, StartXTkn + width - 30, StartYTkn + 2 * AuthSignHeight + 1)

                ' This rule at y=40 closes the header; the body starts 2 pixels lower, at y=42.
                e.Graphics.DrawLine(New System.Drawing.Pen(Brushes.Black), StartXTkn, StartYTkn + 40, StartXTkn + width, StartYTkn + 40)
                dblMainY = StartYTkn + 40 + 2
                PrintField(GPID, 4, 1, myDataView(0)("VisitorName").tostring & " / " & myDataView(0)("VisitorPhone").tostring, sfont, e, StartXTkn + 1, dblMainY, StartXTkn + 90, dblMainY)
                PrintField(GPID, Fields.Organization, 1, myDataView(0)("Organization").tostring, sfont, e, StartXTkn + 1, dblMainY + 1 * AuthSignHeight, StartXTkn + 90, dblMainY + 1 * AuthSignHeight)

                ' With dblMainY=42 and a row height of 12, this rule sits at y=66 and stops at
                ' x=220, leaving room on the right for the photo.
                e.Graphics.DrawLine(New System.Drawing.Pen(Brushes.Black), StartXTkn, dblMainY + 2 * AuthSignHeight, StartXTkn + width - 110, dblMainY + 2 * AuthSignHeight)
                ' Next block starts at 66+2=68; its five rows fall at y=68, 80, 92, 104 and 116.
                dblMainY = dblMainY + 2 * AuthSignHeight + 2
                PrintField(GPID, Fields.ToMeet, 1, myDataView(0)("EmpToMeet").ToString, sfont, e, StartXTkn + 1, dblMainY, StartXTkn + 90, dblMainY)
                PrintField(GPID, Fields.Purpose, 1, myDataView(0)("Purpose").tostring, sfont, e, StartXTkn + 1, dblMainY + 1 * AuthSignHeight, StartXTkn + 90, dblMainY + 1 * AuthSignHeight)
                MatWithVisitor = myDataView(0)("MaterialWithVisitor").tostring
                PrintField(GPID, Fields.Material, 1, MatWithVisitor, sfont, e, StartXTkn + 1, dblMainY + 2 * AuthSignHeight, StartXTkn + 90, dblMainY + 2 * AuthSignHeight)

                PrintField(GPID, Fields.Department, 1, myDataView(0)("Department"), sfont, e, StartXTkn + 1, dblMainY + 3 * AuthSignHeight, StartXTkn + 90, dblMainY + 3 * AuthSignHeight)

                PrintField(GPID, Fields.IssueDate, 1, Format(CDate(myDataView(0)("VisitDate")), "dd/MM/yyyy"), sfont, e, StartXTkn + 1, dblMainY + 4 * AuthSignHeight, StartXTkn + 90, dblMainY + 4 * AuthSignHeight)

                ' Date and time are joined into one string before CDate parses it, so the parse
                ' depends on both columns' formats; "hh:mm tt" gives a 12-hour time such as "02:05
                ' PM".
                PrintField(GPID, Fields.TimeIn, 1, Format(CDate(myDataView(0)("VisitDate") & " " & myDataView(0)("VisitTime")), "hh:mm tt"), sfont, e, StartXTkn + 150, dblMainY + 4 * AuthSignHeight, StartXTkn + 180, dblMainY + 4 * AuthSignHeight)
                If (Not IsDBNull(myDataView(0)("VisitorPhoto"))) Then
                    Dim byData() As Byte
                    Dim myStream As System.IO.MemoryStream
                    byData = myDataView(0)("VisitorPhoto")
                    myStream = New System.IO.MemoryStream(byData)
                    ' The photo is placed at x=255, y=45 and sized 70 by 70, right of the rows and
                    ' below the header rule.
                    Using imgPhoto As Image = Image.FromStream(myStream)
                        PrintField(GPID, Fields.VisitorPhoto, 2, imgPhoto, sfont, e, StartXTkn, dblMainY + 5 * AuthSignHeight, StartXTkn + width - 75, StartYTkn + 40 + 5, 70, 70, False, True)
                    End Using
                    myStream.Close()
                End If

                ' Closes the body at 68+60=128; the signature row starts at 133.
                e.Graphics.DrawLine(New System.Drawing.Pen(Brushes.Black), StartXTkn, dblMainY + 5 * AuthSignHeight, StartXTkn + width, dblMainY + 5 * AuthSignHeight)
                dblMainY = dblMainY + 5 * AuthSignHeight + 5
                Dim dtmExit As Date
                ' Expected exit is the visit date plus InTime, plus ExpectedDuration read as
                ' hours:minutes. For example, an in-time of 10:15 with a duration of "1:30" gives
                ' 11:45.
                Try
                    dtmExit = CDate(myDataView(0)("VisitDate") + " " + myDataView(0)("InTime"))

                    Dim strExpDur As String = myDataView(0)("ExpectedDuration")
                    Dim strTime() As String = Split(strExpDur, ":")
                    ' Failing at the CDate or at reading ExpectedDuration leaves currDate at
                    ' Today, midnight, which is then printed as the exit time; any exception here
                    ' is swallowed so the pass still prints.
                    currDate = dtmExit
                    ' A duration with no colon yields one element and only hours are added; a
                    ' third part such as seconds is ignored.
                    If strTime.Length >= 1 Then
                        currDate = currDate.AddHours(strTime(0))
                    End If
                    If strTime.Length >= 2 Then
                        currDate = currDate.AddMinutes(strTime(1))
                    End If
                Catch ex As Exception

                End Try
                myDataView.Dispose()
            Else
                ' Logs the missing row with server time, current user, the transaction id and the
                ' first address of this machine's host entry; no message is shown.
                clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime.ToString("MM/dd/yyyy hh:mm tt") & "'," & myUserId & "," & intRowid & ",'Printing the Gate Pass Header','Data Reader Has no Rows','PrintGatePass Procedure','Check code for printing the Header in gate pass','" & Dns.GetHostByName(Dns.GetHostName()).AddressList(0).ToString & "')")
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, strGlbApplicationName)
            ' Quotes in the message and stack trace are doubled so they stay inside the SQL string
            ' literals.
            clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime.ToString("MM/dd/yyyy hh:mm tt") & "'," & myUserId & "," & intRowid & ",'Printing the Gate Pass Header','" & Replace(ex.Message, "'", "''") & "','PrintGatePass Procedure','" & Replace(ex.StackTrace, "'", "''") & "','" & Dns.GetHostByName(Dns.GetHostName()).AddressList(0).ToString & "')")
            ' Returns before the signature row and footer, so after an error the page keeps only
            ' what was drawn up to that point.
            Exit Sub
        End Try


        ' The three signature labels share y = 133+10 = 143 and are spread across the card at x =
        ' 1, 150 ((0+330)/2-15) and 280.
        PrintField(GPID, 15, 1, "SECURITY", sfont, e, StartXTkn + 1, dblMainY + 10, StartXTkn + 1, dblMainY + 10, 0, 0, False, True)
        PrintField(GPID, 15, 1, "EMPLOYEE", sfont, e, StartXTkn + 1, dblMainY + 10, (StartXTkn + width) / 2 - 15, dblMainY + 10, 0, 0, False, True)
        PrintField(GPID, 15, 1, "VISITOR", sfont, e, StartXTkn + 1, dblMainY + 10, StartXTkn + width - 50, dblMainY + 10, 0, 0, False, True)
        ' Rule under the labels at y=155; the instructions start at 157.
        e.Graphics.DrawLine(New System.Drawing.Pen(Brushes.Black), StartXTkn, dblMainY + AuthSignHeight + 10, StartXTkn + width, dblMainY + AuthSignHeight + 10)
        dblMainY = dblMainY + AuthSignHeight + 10 + 2

        footer = "1. Photography and smoking is strictly prohibited inside premises." & vbLf & _
                "2. Visitor pass must be displayed conspicuously during visit." & vbLf & _
                "3. Visitor pass must be deposited at the gate before leaving the premises." & vbLf & _
                "4. Please contact ............................... in  case of emergency."
        ' Instructions use a 6-point font in a box the full card width minus 2 and 100 high, with
        ' each vbLf starting a new line.
        PrintField(GPID, Fields.Instruct, 4, footer, New Font("Arial", 6, FontStyle.Regular), e, StartXTkn + 1, dblMainY, StartXTkn + 1, dblMainY + AuthSignHeight, width - 2, 100, True)
        ' Bottom row at 220-12=208 shows currDate, the computed exit time or the Today fallback.
        PrintField(GPID, 23, 1, Format(currDate, "dd-MMM-yyyy hh:mm tt"), New Font("Arial", 6, FontStyle.Bold), e, StartXTkn + 1, StartYTkn + height - 12, StartXTkn + 90, StartYTkn + height - 12, 0, 0, True, False)
        Exit Sub


    End Sub


    ''' <summary>
    ''' Draws the smaller pass in a 350 by 200 frame at (30,30), split by a vertical rule at x=270.
    ''' The left side holds the title, visitor, host and purpose, and the right side holds the
    ''' photo, date and time. Below a full-width rule come the company name, the address and a
    ''' barcode of the transaction id. It uses the same query and error logging as
    ''' PrintGPCreditCard.
    ''' </summary>
    Private Sub PrintGPVCardSmall(ByVal intRowid As Integer, ByVal GPID As Integer, ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByRef PrintDoc As System.Drawing.Printing.PrintDocument)

        Dim SF As StringFormat
        Dim myDataView As DataView
        Dim sfont As Font, height As Integer, width As Integer, strSubSQL As String
        Dim StartXTkn As Integer, StartYTkn As Integer, AuthSignHeight As Integer
        Dim MatWithVisitor As String = ""

        sfont = New Font("Arial", 8, FontStyle.Regular)
        StartYTkn = 30
        StartXTkn = 30
        height = 200 ' pixels
        width = 350 ' pixels
        ' Row height here is 15, matching the larger 8-point font.
        AuthSignHeight = 15 'pixels

        Dim dblMainY As Integer = 50
        myDataView = New DataView()
        e.Graphics.DrawRectangle(New System.Drawing.Pen(Brushes.Black), StartYTkn, StartXTkn, width, height)
        'draw border around Printer Border

        SF = New StringFormat()
        SF.LineAlignment = StringAlignment.Near
        SF.Alignment = StringAlignment.Center

        strSubSQL = ""
        Try
            strSubSQL = "Select PR.CompanyLogo,PR.CompanyName,PR.CompanyAddress,TR.PersonsAccompanying,TR.TranId,TR.TokenNo,TR.VisitDate,TR.InTime,TR.VisitTime," & _
            vbLf & "VM.VisitorPhoto,VM.VisitorName,VM.VisitorPhone,EX.ExtCompanyName as Organization,AD.ExtCompanyAddress as Address,Ad.ExtCompanyCity, " & _
            vbLf & "AD.ExtCompanyPhone, TR.ExpectedDuration,TR.Purpose,TS.VehicleDetails,CT.CategoryName as VisitType,TS.MaterialWithVisitor,PR.Instructions, " & _
            vbLf & "US.EmpFullName as EmpToMeet,DT.CategoryName as Department " & _
            vbLf & "From tbl_Parameters PR,tbl_Transaction TR  left join tbl_categories CT on TR.VisitTypeID = CT.CategoryId and CT.CategoryType = 'Visit Type' " & _
            vbLf & "left join tbl_VisitorMaster VM on TR.VisitorId=VM.VisitorId " & _
            vbLf & "left join tbl_ExternalCompany EX on EX.ExtCompanyId = TR.VisitorCompanyId " & _
            vbLf & "left join tbl_CompanyAddresses AD on AD.ExtCompanyId  = TR.VisitorCompanyId and TR.VisitorCompanyAddressId = AD.AddressId " & _
            vbLf & "left join tbl_Transactionsub TS on TR.TranId = TS.TranId " & _
            vbLf & "Left join tbl_Users US on TR.MainEmpToMeetId = US.UserId " & _
            vbLf & "left join tbl_Categories DT on DT.CategoryId = Us.DepartmentID " & _
            vbLf & "where TR.TranId=" & intRowid

            myDataView = clsFuncObj.GetDataset(strSubSQL).Tables(0).DefaultView
            If myDataView.Table.Rows.Count > 0 Then

                ' Divider at x = 30+350-110 = 270, running the full frame height from y=30 to 230.
                e.Graphics.DrawLine(New System.Drawing.Pen(Brushes.Black), StartXTkn + width - 110, StartYTkn, StartXTkn + width - 110, StartYTkn + height)
                e.Graphics.DrawString("VISITOR PASS", New Font("Arial", 12, FontStyle.Bold), Brushes.Black, New RectangleF(StartXTkn, StartYTkn + 2, width - 110, 25), SF)
                ' Title rule at y=55, so the visitor rows start at 57 (name) and 72
                ' (organisation), both in 10-point bold.
                e.Graphics.DrawLine(New System.Drawing.Pen(Brushes.Black), StartXTkn, StartYTkn + 25, StartXTkn + width - 110, StartYTkn + 25)
                dblMainY = StartYTkn + 25 + 2
                PrintField(GPID, Fields.PersonName, 1, myDataView(0)("VisitorName").tostring, New Font("Arial", 10, FontStyle.Bold), e, StartXTkn + 2, dblMainY, StartXTkn + 2, dblMainY, 0, 0, False)
                PrintField(GPID, Fields.Organization, 1, myDataView(0)("Organization").tostring, New Font("Arial", 10, FontStyle.Bold), e, StartXTkn + 2, dblMainY + 1 * AuthSignHeight, StartXTkn + 2, dblMainY + 1 * AuthSignHeight, 0, 0, False)

                ' Skips four rows, not two: 57+60+2 = 119 is where the host row starts.
                dblMainY = dblMainY + 4 * AuthSignHeight + 2

                PrintField(GPID, Fields.ToMeet, 1, myDataView(0)("EmpToMeet").ToString, sfont, e, StartXTkn + 2, dblMainY, StartXTkn + 100, dblMainY)
                ' Purpose gets a box 110 wide (350-110-30-100) and two rows high (30) so longer
                ' text can wrap before the date rows.
                PrintField(GPID, Fields.Purpose, 1, myDataView(0)("Purpose").tostring, sfont, e, StartXTkn + 2, dblMainY + 1 * AuthSignHeight, StartXTkn + 100, dblMainY + 1 * AuthSignHeight, width - 110 - StartXTkn - 100, 2 * AuthSignHeight)

                If (Not IsDBNull(myDataView(0)("VisitorPhoto"))) Then
                    Dim byData() As Byte
                    Dim myStream As System.IO.MemoryStream
                    byData = myDataView(0)("VisitorPhoto")
                    myStream = New System.IO.MemoryStream(byData)
                    ' Photo at x=275, y=35, 100 by 100, filling the right column above the date
                    ' and time.
                    Using imgPhoto As Image = Image.FromStream(myStream)
                        PrintField(GPID, Fields.VisitorPhoto, 2, imgPhoto, sfont, e, StartXTkn, StartYTkn + 5, StartXTkn + width - 105, StartYTkn + 5, 100, 100, False, True)
                    End Using
                    myStream.Close()
                End If


                ' Date at y = 119+30 = 149 and time at 164, both right of the divider.
                PrintField(GPID, Fields.IssueDate, 1, Format(CDate(myDataView(0)("VisitDate")), "dd/MM/yyyy"), sfont, e, StartXTkn + width - 110 + 5, dblMainY + 2 * AuthSignHeight, StartXTkn + width - 110 + 40, dblMainY + 2 * AuthSignHeight)

                PrintField(GPID, Fields.TimeIn, 1, Format(CDate(myDataView(0)("VisitDate") & " " & myDataView(0)("VisitTime")), "hh:mm tt"), sfont, e, StartXTkn + width - 110 + 5, dblMainY + 3 * AuthSignHeight, StartXTkn + width - 110 + 40, dblMainY + 3 * AuthSignHeight)

                ' Full-width rule at y = 119+60 = 179; the company block starts at 184.
                e.Graphics.DrawLine(New System.Drawing.Pen(Brushes.Black), StartXTkn, dblMainY + 4 * AuthSignHeight, StartXTkn + width, dblMainY + 4 * AuthSignHeight)
                dblMainY = dblMainY + 4 * AuthSignHeight + 5

                e.Graphics.DrawString(myDataView(0)("CompanyName").tostring, New Font("Arial", 10, FontStyle.Bold), Brushes.Black, StartXTkn + 5, dblMainY)
                e.Graphics.DrawString(myDataView(0)("CompanyAddress").tostring, sfont, Brushes.Black, StartXTkn + 5, dblMainY + 1 * AuthSignHeight)


                bcFont = New Font("Free 3 of 9 Extended", 20, FontStyle.Regular)
                Dim bartext As String
                If blnBarcodeVersion = True Then
                    bartext = myDataView(0)("TranId").ToString
                End If
                ' Pads to six digits and wraps in asterisks, the Code 39 start and stop character;
                ' TranId 457 gives "*000457*". If blnBarcodeVersion is False, bartext stays
                ' Nothing and the result is "*000000*". Seven or more digits get no padding.
                bartext = "*" + Mid("000000", 1, Math.Max(0, 6 - Len(bartext))) + bartext + "*"

                ' The barcode text goes in the right column at y=184, level with the company name.
                PrintField(GPID, Fields.Barcode, 3, bartext, New Font("Arial", 7, FontStyle.Regular), e, StartXTkn + width - 105, dblMainY, StartXTkn + width - 105, dblMainY, 0, 0, False, True)

                myDataView.Dispose()

            Else
                clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime.ToString("MM/dd/yyyy hh:mm tt") & "'," & myUserId & "," & intRowid & ",'Printing the Gate Pass Header','Data Reader Has no Rows','PrintGatePass Procedure','Check code for printing the Header in gate pass','" & Dns.GetHostByName(Dns.GetHostName()).AddressList(0).ToString & "')")
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, strGlbApplicationName)
            ' As in PrintGPCreditCard, the message box comes before the log insert, and Exit Sub
            ' leaves the partly drawn pass on the page.
            clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime.ToString("MM/dd/yyyy hh:mm tt") & "'," & myUserId & "," & intRowid & ",'Printing the Gate Pass Header','" & Replace(ex.Message, "'", "''") & "','PrintGatePass Procedure','" & Replace(ex.StackTrace, "'", "''") & "','" & Dns.GetHostByName(Dns.GetHostName()).AddressList(0).ToString & "')")
            Exit Sub
        End Try

    End Sub


#End Region


End Class
