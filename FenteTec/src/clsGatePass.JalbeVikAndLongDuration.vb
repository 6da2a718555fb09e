Imports System.Data.SqlClient
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Net
Partial Public Class clsGatePass

#Region "LongDurationPrinting"

    ''' <summary>
    ''' Draws a full gate pass for transaction intRowid onto e.Graphics with one query, reading only
    ''' its first row. It lays the card out top to bottom by moving intLastY down one band at a
    ''' time. A missing row or any exception is written to tbl_ErrorLog, and an exception is also
    ''' shown to the user.
    ''' </summary>
    Public Sub Print_VP_JalbeVik(ByVal intRowid As Integer, ByVal GPID As Integer, ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByRef PrintDoc As System.Drawing.Printing.PrintDocument)
        Dim c As New StringFormat
        Dim myDataView As DataView
        Dim MyFont As Font
        Dim DetailFontTitle As Font
        Dim intPageWidth As Integer
        Dim intPageHeight As Integer
        Dim intStartX As Integer
        Dim intStartY As Integer
        Dim intLineHeight As Integer
        Dim intLastY As Integer
        Dim SP As String = ""
        Dim SQL As String
        Dim PassNo As String
        Dim imgwidth As Short
        Dim imgHeight As Short

        ' MyFont is the regular size for labels and values, and bold copies of it mark the key
        ' values. The 7-point DetailFontTitle is used only for the designation and department line
        ' under the host's name.
        MyFont = New Font("Arial", 8, FontStyle.Regular)
        DetailFontTitle = New Font("Arial", 7, FontStyle.Regular)

        intStartY = 5
        intStartX = 0

        ' With intStartX at 0 the drawable width is 340, so the separator lines run from x 0 to
        ' 340. The photo and the right-aligned caption are also placed from this width.
        intPageWidth = 340 - (2 * intStartX)
        intPageHeight = 394 - (2 * intStartY)

        ' Rows inside a band sit at intLastY plus one, two or three times this 15-unit step.
        intLineHeight = 15

        intLastY = 20
        imgWidth = 100
        imgHeight = 100
        myDataView = New DataView

        c.LineAlignment = StringAlignment.Near
        c.Alignment = StringAlignment.Center

        Dim fmtRight As New StringFormat()
        fmtRight.Alignment = StringAlignment.Far

        SQL = ""

        Try
            ' tbl_Parameters is listed without a join condition, so every parameter row pairs with
            ' the transaction, and only row 0 is used. The left joins keep the transaction even
            ' when the visitor, company, host or category rows are missing. Isnull turns
            ' Department and MeetingLocation into empty strings instead of DBNull, and the
            ' comparison and concatenation further down depend on that.
            SQL = "Select PR.CompanyLogo,PR.CompanyName,PR.CompanyAddress,TR.PersonsAccompanying,TR.TranId,TR.TokenNo,TR.VisitDate,TR.InTime,TR.VisitTime," & vbLf & _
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

            myDataView = clsFuncObj.GetDataset(SQL).Tables(0).DefaultView()

            ' Zero rows skips all drawing and goes to the error-log insert in the Else branch.
            If myDataView.Table.Rows.Count > 0 Then
                ' The token number is drawn in the top band at y = 5 + 15 + 10 = 30, before the
                ' first row of fields.
                PrintField(GPID, Fields.TokenNo, 1, myDataView(0)("TokenNo").ToString(), New Font(MyFont, FontStyle.Bold), e, intStartX + 225, intStartY + (1 * intLineHeight) + 10, intStartX + 285, intStartY + ((1) * intLineHeight) + 10, 0, 0, True, False, 0, 0)
                ' The first field row starts at y = 5 + 45 = 50, and its colons sit at x = 95 and
                ' 210.
                intLastY = intStartY + 45
                e.Graphics.DrawString(":", MyFont, Brushes.Black, intStartX + 95, intLastY)
                PrintField(GPID, Fields.GatePassNo, 1, myDataView(0)("TranId").ToString(), New Font(MyFont, FontStyle.Bold), e, intStartX + 2, intLastY, intStartX + 100, intLastY, 0, 0, True, False, 0, 0)
                e.Graphics.DrawString(":", MyFont, Brushes.Black, intStartX + 210, intLastY)
                ' CDate throws if VisitDate is DBNull, and control then goes to the Catch.
                PrintField(GPID, Fields.IssueDate, 1, Format(CDate(myDataView(0)("VisitDate")), "dd/MM/yyyy"), New Font(MyFont, FontStyle.Bold), e, intStartX + 160, intLastY, intStartX + 215, intLastY, 0, 0, True, False, 0, 0)
                ' The date and VisitTime are joined into one string and parsed again. "HH" gives a
                ' 24-hour clock, so 14:30 prints as 14:30.
                PrintField(GPID, Fields.TimeIn, 1, Format(CDate(myDataView(0)("VisitDate") & " " & myDataView(0)("VisitTime")), "HH:mm"), New Font(MyFont, FontStyle.Bold), e, intStartX + 275, intLastY, intStartX + 275, intLastY, 0, 0, False, True, 0, 0)
                ' This separator falls at 50 + 15 = 65.
                e.Graphics.DrawLine(New Pen(Brushes.Black), intStartX, intLastY + (1 * intLineHeight), intStartX + intPageWidth, intLastY + (1 * intLineHeight))


                ' The visitor band starts at 65 + 3 = 68.
                intLastY = intLastY + (1 * intLineHeight) + 3
                e.Graphics.DrawString(":", MyFont, Brushes.Black, intStartX + 95, intLastY)
                PrintField(GPID, Fields.PersonName, 4, myDataView(0)("VisitorName").ToString(), New Font(MyFont, FontStyle.Bold), e, intStartX + 2, intLastY, intStartX + 100, intLastY, 125, 12, True, False, 0, 0)
                ' The photo is drawn only when the column holds bytes. It is decoded from memory
                ' and placed at x = 340 - 100 - 1 = 239, leaving a 100 by 100 area on the right
                ' side of the band.
                If IsDBNull(myDataView(0)("VisitorPhoto")) = False Then
                    Dim imgData As Byte()
                    imgData = DirectCast(myDataView(0)("VisitorPhoto"), Byte())
                    Dim mstream As New System.IO.MemoryStream(imgData)

                    Using bmpPhoto As Image = Bitmap.FromStream(mstream)
                        PrintField(GPID, Fields.VisitorPhoto, 2, bmpPhoto, MyFont, e, intStartX + intPageWidth - imgWidth - 1, intLastY + 2, intStartX + intPageWidth - imgWidth - 2, intLastY + 2, imgWidth, imgHeight, False, True, 0, 0)
                    End Using

                    ' The stream is closed only after PrintField has returned, so the bitmap is
                    ' drawn while its source is still open.
                    mstream.Close()

                End If
                e.Graphics.DrawString(":", MyFont, Brushes.Black, intStartX + 95, intLastY + (1 * intLineHeight))
                PrintField(GPID, Fields.Organization, 4, myDataView(0)("Organization").ToString(), New Font(MyFont, FontStyle.Bold), e, intStartX + 2, intLastY + (1 * intLineHeight), intStartX + 100, intLastY + (1 * intLineHeight), 125, 12, True, False, 0, 0)

                Dim strAddCity As String = ""
                ' A comma goes between address and city only when both are non-empty, and
                ' otherwise a single space. For example, "12 Main Rd" with an empty city prints
                ' "12 Main Rd " with a trailing space.
                strAddCity = IIf(myDataView(0)("Address").ToString() <> "" And myDataView(0)("City").ToString() <> "", ", ", " ")

                e.Graphics.DrawString(":", MyFont, Brushes.Black, intStartX + 95, intLastY + (2 * intLineHeight))
                PrintField(GPID, Fields.Address, 4, myDataView(0)("Address").ToString() & strAddCity & myDataView(0)("City").ToString(), MyFont, e, intStartX + 2, intLastY + (2 * intLineHeight), intStartX + 100, intLastY + (2 * intLineHeight), 125, 40, True, False, 0, 0)

                ' The address gets a 40-unit-high block, so the next band begins at 68 + 30 + 40 =
                ' 138.
                intLastY = intLastY + (2 * intLineHeight) + 40
                e.Graphics.DrawString(":", MyFont, Brushes.Black, intStartX + 95, intLastY)
                PrintField(GPID, Fields.Telephone, 1, myDataView(0)("ExtCompanyPhone").ToString(), MyFont, e, intStartX + 2, intLastY, intStartX + 100, intLastY, 0, 0, True, False, 0, 0)

                e.Graphics.DrawString(":", MyFont, Brushes.Black, intStartX + 95, intLastY + (1 * intLineHeight))
                PrintField(GPID, Fields.Vehicle, 1, myDataView(0)("VehicleDetails").ToString(), MyFont, e, intStartX + 2, intLastY + (1 * intLineHeight), intStartX + 100, intLastY + (1 * intLineHeight), 0, 0, True, False, 0, 0)

                e.Graphics.DrawString(":", MyFont, Brushes.Black, intStartX + 95, intLastY + (2 * intLineHeight))
                PrintField(GPID, Fields.VisitType, 1, myDataView(0)("VisitType").ToString(), MyFont, e, intStartX + 2, intLastY + (2 * intLineHeight), intStartX + 100, intLastY + (2 * intLineHeight), 0, 0, True, False, 0, 0)

                ' This separator falls at 138 + 45 = 183, under the phone, vehicle and visit type
                ' rows.
                e.Graphics.DrawLine(New Pen(Brushes.Black), intStartX, intLastY + (3 * intLineHeight), intStartX + intPageWidth, intLastY + (3 * intLineHeight))

                ' The host band starts at 186.
                intLastY = intLastY + (3 * intLineHeight) + 3
                e.Graphics.DrawString(":", MyFont, Brushes.Black, intStartX + 95, intLastY)
                PrintField(GPID, Fields.Accompany, 1, myDataView(0)("PersonsAccompanying").ToString(), MyFont, e, intStartX + 2, intLastY, intStartX + 100, intLastY, 0, 0, True, False, 0, 0)

                e.Graphics.DrawString(":", MyFont, Brushes.Black, intStartX + 95, intLastY + (1 * intLineHeight))
                PrintField(GPID, Fields.ToMeet, 1, myDataView(0)("EmpToMeet").ToString, New Font(MyFont, FontStyle.Bold), e, intStartX + 2, intLastY + (1 * intLineHeight), intStartX + 100, intLastY + (1 * intLineHeight), 0, 0, True, False, 0, 0)
                ' This comparison works because the query uses Isnull to map a missing meeting
                ' location to "". The " at ..." text is placed at x = 220 on the same row as the
                ' host's name.
                If myDataView(0)("MeetingLocation") <> "" Then
                    PrintField(GPID, Fields.MeetingLocation, 1, " at " & myDataView(0)("MeetingLocation"), New Font(MyFont, FontStyle.Regular), e, intStartX + 2, intLastY + (1 * intLineHeight), intStartX + 220, intLastY + (1 * intLineHeight), 0, 0, True, False, 0, 0)
                End If

                e.Graphics.DrawString(":", MyFont, Brushes.Black, intStartX + 95, intLastY + (2 * intLineHeight))
                PrintField(GPID, Fields.Department, 1, myDataView(0)("Department"), MyFont, e, intStartX + 2, intLastY + (2 * intLineHeight), intStartX + 100, intLastY + (2 * intLineHeight), 0, 0, True, False, 0, 0)

                e.Graphics.DrawString(":", MyFont, Brushes.Black, intStartX + 95, intLastY + (3 * intLineHeight))
                PrintField(GPID, Fields.Purpose, 1, myDataView(0)("Purpose").ToString(), MyFont, e, intStartX + 2, intLastY + (3 * intLineHeight), intStartX + 100, intLastY + (3 * intLineHeight), 0, 0, True, False, 0, 0)

                e.Graphics.DrawLine(New Pen(Brushes.Black), intStartX, intLastY + (4 * intLineHeight), intStartX + intPageWidth, intLastY + (4 * intLineHeight))

                ' The materials band starts at 186 + 60 + 3 = 249.
                intLastY = intLastY + (4 * intLineHeight) + 3
                SP = "Material with the visitor : " & myDataView(0)("MaterialWithVisitor").ToString()
                ' The materials text gets a box 336 wide and 50 high, spanning the card.
                PrintField(GPID, Fields.Material, 4, SP, MyFont, e, intStartX + 2, intLastY, intStartX + 2, intLastY, intPageWidth - 4, 50, False, True, 0, 0)

                ' Remarks sit at 249 + 30 - 5 = 274, with the colon at x = 119 instead of 95.
                e.Graphics.DrawString(":", MyFont, Brushes.Black, intStartX + 119, intLastY + (2 * intLineHeight) - 5)
                PrintField(GPID, Fields.Remarks, 1, myDataView(0)("Remarks").ToString(), MyFont, e, intStartX + 2, intLastY + (2 * intLineHeight) - 5, intStartX + 125, intLastY + (2 * intLineHeight) - 5, 0, 0, True, False, 0, 0)

                ' This separator falls at 249 + 15 + 25 = 289.
                e.Graphics.DrawLine(New Pen(Brushes.Black), intStartX, intLastY + intLineHeight + 25, intStartX + intPageWidth, intLastY + intLineHeight + 25)

                ' The signature row is based on 249 + 45 = 294, and its captions are drawn at y =
                ' 302.
                intLastY = intLastY + intLineHeight + 30

                PrintField(GPID, Fields.Visitorsign, 1, "(Visitor Sign.)", MyFont, e, intStartX + 2, intLastY + intLineHeight, intStartX + 2, intLastY + intLineHeight - 7, 0, 0, False, False, 0, 0)

                ' The host's name is centred at x = 170 using c, and the security caption is
                ' right-aligned against x = 335 using fmtRight.
                e.Graphics.DrawString("(" & myDataView(0)("EmpToMeet") & ")", MyFont, Brushes.Black, intStartX + (intPageWidth / 2), intLastY + intLineHeight - 7, c)
                e.Graphics.DrawString("(Security Sign.)", MyFont, Brushes.Black, intStartX + intPageWidth - 5, intLastY + intLineHeight - 7, fmtRight)

                ' The "Designation , " prefix is added only when a designation exists. The
                ' department always follows, and is empty when the host has none.
                e.Graphics.DrawString(IIf(IsDBNull(myDataView(0)("Designation")), "", myDataView(0)("Designation") & " , ") & myDataView(0)("Department"), DetailFontTitle, Brushes.Black, intStartX + (intPageWidth / 2), intLastY + intLineHeight + 3, c)


                ' This last separator falls at 294 + 30 = 324, and the barcode line starts at 329.
                e.Graphics.DrawLine(New Pen(Brushes.Black), intStartX, intLastY + (2 * intLineHeight), intStartX + intPageWidth, intLastY + (2 * intLineHeight))


                intLastY = intLastY + (2 * intLineHeight) + 5

                PassNo = myDataView(0)("TranId").ToString()
                ' TranId is left-padded to six digits and wrapped in asterisks, so "123" becomes
                ' "*000123*" and an id of six or more digits gets no padding.
                PassNo = "*" + Mid("000000", 1, Math.Max(0, 6 - (Len(PassNo)))) + PassNo + "*"
                ' Dividing by 2 gives a Double, so CInt turns x = 0 + (170 - 70) = 100 back into
                ' an integer.
                PrintField(GPID, Fields.Barcode, 3, PassNo, New Font("Arial", 7, FontStyle.Regular), e, intStartX + 2, intLastY, CInt(intStartX + ((intPageWidth / 2) - 70)), intLastY, 0, 0, False, True, 0, 0)
                myDataView.Dispose()
            Else
                ' Logs the server time, current user, row id, a fixed description and the first
                ' address that Dns returns for this machine's host name.
                clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime().ToString("MM/dd/yyyy hh:mm tt") & "'," & SMGLib.myUserId & "," & intRowid & ",'Printing the Gate Pass Header','Data Reader Has no Rows','PrintGatePass Procedure','Check code for printing the Header in gate pass','" & Dns.GetHostByName(Dns.GetHostName).AddressList(0).ToString & "')")
            End If
        Catch ex As Exception
            ' Single quotes in the message and stack trace are doubled so they fit inside the SQL
            ' string literals. An exception thrown by this insert itself is not caught inside this
            ' Sub.
            MsgBox(ex.Message, MsgBoxStyle.Critical, SMGLib.strGlbApplicationName)
            clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime().ToString("MM/dd/yyyy hh:mm tt") & "'," & SMGLib.myUserId & "," & intRowid & ",'Printing the Gate Pass Header','" & Replace(ex.Message, "'", "''") & "','PrintGatePass Procedure','" & Replace(ex.StackTrace, "'", "''") & "','" & Dns.GetHostByName(Dns.GetHostName).AddressList(0).ToString & "')")
        End Try

    End Sub

    ''' <summary>
    ''' Looks up which long-duration layout tbl_Parameters selects and hands the page to the
    ''' matching drawing routine.
    ''' </summary>
    Public Sub PrintLongDurationGatePass(ByVal intRowid As Integer, ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByRef PrintDoc As System.Drawing.Printing.PrintDocument)
        Dim dr As SqlDataReader
        Dim GPID As Integer
        Dim docPass As System.Drawing.Printing.PrintDocument = PrintDoc
        If PrintedThroughBitmap(e, Sub(ePage) PrintLongDurationGatePass(intRowid, ePage, docPass)) Then Exit Sub

        Try
            ' Clearing PrintFormat makes the format lookup run on every call.
            SMGLib.PrintFormat = ""
            If SMGLib.PrintFormat = "" Then
                ' Only the first tbl_GatePass row whose id appears in
                ' LongDurationVisitorPassFormat is read.
                dr = clsFuncObj.GetDataReader("Select * FROM TBL_GatePass Where GatepassID In (Select LongDurationVisitorPassFormat from TBL_parameters)")
                If dr.Read() Then
                    SMGLib.PrintFormat = Trim(CStr(dr("GatePassName")))
                    ' Val turns the GatePassID value into a number before CInt.
                    GPID = CInt(Val(dr("GatePassID")))
                End If
                dr.Close()
            End If

            ' When no format row was found, GPID stays 0 and matches no branch, so nothing is
            ' drawn and no message is shown. Ids 30 and 32 both go to the same Alrivia routine.
            If GPID = 9 Then
                Print_Valdevio_LongDurationGP(intRowid, GPID, e, PrintDoc)
            ElseIf GPID = 10 Then
                Print_RENVIVIA_LongDurationGP(intRowid, GPID, e, PrintDoc)
            ElseIf GPID = 12 Then
                Print_DRABELIA_LongDurationGP(intRowid, GPID, e, PrintDoc)
            ElseIf GPID = 14 Then
                Print_DRABELIA_LongDurationGP_WithLogo(intRowid, GPID, e, PrintDoc)
            ElseIf GPID = 21 Then
                Print_OBRADOR_LongDurationGP(intRowid, GPID, e, PrintDoc)
            ElseIf GPID = 24 Then
                Print_QUAVILOR_LongDurationGP(intRowid, GPID, e, PrintDoc)
            ElseIf GPID = 26 Then
                Print_QUAVILOR_New_LongDurationGP(intRowid, GPID, e, PrintDoc)
            ElseIf GPID = 29 Then
                Print_Valdevio_A6_Pro_LongDurationGP(intRowid, GPID, e, PrintDoc)
            ElseIf GPID = 30 Then
                Print_Alrivia_LongDurationGP(intRowid, GPID, e, PrintDoc)
            ElseIf GPID = 32 Then
                Print_Alrivia_LongDurationGP(intRowid, GPID, e, PrintDoc)
            ElseIf GPID = 39 Then
                Print_BRISATIA_Simplex_7X40(intRowid, GPID, e, PrintDoc)
            ElseIf GPID = 41 Then
                Print_General_LongDurationGP(intRowid, GPID, e, PrintDoc)
            ElseIf GPID = 43 Then
                Print_National_Games_NEw(intRowid, GPID, e, PrintDoc)
            ElseIf GPID = 46 Then
                Print_BRISATIA_JALVONO(intRowid, GPID, e, PrintDoc)
            ElseIf GPID = 48 Then
                Print_BRISATIA_WWI(intRowid, GPID, e, PrintDoc)
            ElseIf GPID = 51 Then
                Print_BRISATIA_PULLMAN(intRowid, GPID, e, PrintDoc)
            End If
        Catch ex As Exception
            ' Errors here are only shown to the user and are not written to tbl_ErrorLog.
            MsgBox(ex.Message, MsgBoxStyle.Critical, SMGLib.strGlbApplicationName)
        End Try
    End Sub
#End Region
End Class
