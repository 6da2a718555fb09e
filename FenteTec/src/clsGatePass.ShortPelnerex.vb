Imports System.Web
Imports System.Data.SqlClient
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Partial Public Class clsGatePass
    ''' <summary>
    ''' Fills one page of e for transaction intRowid. The record's values go through PrintField, and
    ''' only the colons, signature captions and barcode text are built here. When the query returns
    ''' no row, a log entry is written and the page gets no content from this routine.
    ''' </summary>
    Private Sub PrintShortGPPelnerex(ByVal intRowid As Integer, ByVal GPID As Integer, ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByRef PrintDoc As PrintDocument)
        Dim strSql, Phone, Organization, MeetingPerson, CompanyNamePrint, Name, Department, CatName, Product, POnumber, deptPA As String
        Strsql = ""
        Dim ff As New Font("Arial", 10, FontStyle.Regular)
        Dim colWidth1, colWidth2, colStart, ColCurrent, RowCurrent As Integer
        colStart = 5
        ColCurrent = 10
        ' colWidth1 = 700 - 2 * 10 = 680, and it is used only to right-align the photo: x = 10 +
        ' 680 - 75 - 5 = 610.
        colWidth1 = 700 - (2 * ColCurrent)
        colWidth2 = 360 - (2 * colStart)
        Dim ImgHt, ImgWt As Int16
        Dim rowlen As Integer = 15 'Row height
        ' Rows run down from rowstart 98 in steps of 20: name 98, organization 118, address 138,
        ' vehicle 188, person to meet 208, purpose 228, equipment 248, remarks 268, and the
        ' signature captions at 304.
        Dim rowstart As Integer = 98
        ImgWt = 75 : ImgHt = 75
        Dim fmt As New StringFormat
        fmt.LineAlignment = StringAlignment.Near
        fmt.Alignment = StringAlignment.Center
        Dim fmtRight As New StringFormat
        fmtRight.Alignment = StringAlignment.Far
        Dim strSqlM As String
        strSqlM = ""
        Try
            '----------PRINT DETAILS of Meeting----------
            strSqlM = "Select PR.CompanyLogo,PR.CompanyName,PR.CompanyAddress,TR.PersonsAccompanying,TR.TranId,TR.TokenNo,Convert(Varchar,Convert(Datetime,TR.VisitDate,103),103) AS VisitDate,TR.InTime,TR.VisitTime," & vbNewLine & _
            "VM.VisitorPhoto,VM.VisitorName,VM.VisitorPhone,EX.ExtCompanyName as Organization,AD.ExtCompanyAddress as Address,Ad.ExtCompanyCity as City, " & vbNewLine & _
            "AD.ExtCompanyPhone, TR.ExpectedDuration,TR.Purpose,TS.VehicleDetails,CT.CategoryName as VisitType,TS.MaterialWithVisitor,PR.Instructions, " & vbNewLine & _
            "US.EmpFullName as EmpToMeet,Isnull(DT.CategoryName,'') as Department,Isnull(ML.CategoryName,'') as MeetingLocation " & vbNewLine & _
            " , remarks From tbl_Parameters PR,tbl_Transaction TR  left join tbl_categories CT on TR.VisitTypeID = CT.CategoryId and CT.CategoryType = 'Visit Type' " & vbNewLine & _
            "left join tbl_VisitorMaster VM on TR.VisitorId=VM.VisitorId " & vbNewLine & _
            "left join tbl_ExternalCompany EX on EX.ExtCompanyId = TR.VisitorCompanyId " & vbNewLine & _
            "left join tbl_CompanyAddresses AD on AD.ExtCompanyId  = TR.VisitorCompanyId and TR.VisitorCompanyAddressId = AD.AddressId " & vbNewLine & _
            "left join tbl_Transactionsub TS on TR.TranId = TS.TranId " & vbNewLine & _
            "Left join tbl_Users US on TR.MainEmpToMeetId = US.UserId " & vbNewLine & _
            "left join tbl_Categories DT on DT.CategoryId = Us.DepartmentID and DT.CategoryType='Department' " & vbNewLine & _
            "left join tbl_Categories ML on ML.CategoryId = TR.MeetingLocation and ML.CategoryType='Meeting Location' " & vbNewLine & _
            "where TR.TranId=" & intRowid
            ' tbl_Parameters is joined by a comma, so every parameter row pairs with the
            ' transaction, and each left join can add rows when it matches more than once. Only
            ' the first row is printed. VisitDate comes back as dd/mm/yyyy text (style 103).
            Dim dtPrintDetailsM As DataTable = clsFuncObj.GetDataset(strSqlM).Tables(0)
            ' At least one row is required to print; zero rows are logged below.
            If dtPrintDetailsM.Rows.Count >= 1 Then
                ''Meeting Details 
                If Not (IsDBNull(dtPrintDetailsM.Rows(0).Item("VisitorPhoto"))) Then
                    ''----------- Print the Photo ----------
                    Dim b() As Byte = dtPrintDetailsM.Rows(0).Item("VisitorPhoto")
                    ' The stream stays open until PrintField returns, because an Image made by
                    ' Image.FromStream needs its source stream for as long as it is drawn.
                    Using mstream As New System.IO.MemoryStream(b)
                        ' The photo is 75 by 75 with its first point at (610, 100) and its second at
                        ' (425, 19). With no photo stored, this call is skipped and the rest of the
                        ' pass still prints.
                        Using img As Image = Image.FromStream(mstream)
                            PrintField(GPID, Fields.VisitorPhoto, 2, img, ff, e, ColCurrent + colWidth1 - ImgWt - 5, rowstart + 2, ColCurrent + 415, 19, ImgWt, ImgHt, False, True, 0, 0)
                        End Using
                        mstream.Close()
                    End Using
                End If
                ' Label calls give the first coordinate pair y = 5 + 1 * 15 + 10 = 30 and put the
                ' row's y in the second pair, while value calls carry the row's y in both.
                PrintField(GPID, Fields.PersonName, 1, "Name ", New System.Drawing.Font(ff, System.Drawing.FontStyle.Bold), e, ColCurrent + 10, colStart + (1 * rowlen) + 10, ColCurrent + 10, rowstart + 0, 0, 0, False, False, 0, 0)
                ' Values in the left block get a second x of 10 + 125 = 135. ToString turns a
                ' DBNull column into an empty value, so a missing name prints as ": " alone.
                PrintField(GPID, Fields.PersonName, 1, ": " & dtPrintDetailsM.Rows(0).Item("VisitorName").ToString, New System.Drawing.Font(ff, System.Drawing.FontStyle.Regular), e, ColCurrent + 10, rowstart + 0, ColCurrent + 125, rowstart + 0, 0, 0, False, True, 0, 0)
                ' Unlike most values, organization and address come with a box size (190 by 15
                ' here, 200 by 50 for address) and the fourth argument 4 instead of 1.
                PrintField(GPID, Fields.Organization, 4, ": " & dtPrintDetailsM.Rows(0).Item("Organization").ToString, New System.Drawing.Font(ff, System.Drawing.FontStyle.Regular), e, ColCurrent + 10, rowstart + 20, ColCurrent + 125, rowstart + 20, 190, 15, True, True, 0, 0)
                ' The address below is passed without the ": " prefix the other values carry, so
                ' its colon is drawn directly at (155, 138).
                e.Graphics.DrawString(": ", New System.Drawing.Font(ff, System.Drawing.FontStyle.Regular), System.Drawing.Brushes.Black, ColCurrent + 145, rowstart + 40)
                PrintField(GPID, Fields.Address, 4, dtPrintDetailsM.Rows(0).Item("Address").ToString, New System.Drawing.Font(ff, System.Drawing.FontStyle.Regular), e, ColCurrent + 10, rowstart + 40, ColCurrent + 132, rowstart + 40, 200, 50, True, True, 0, 0)
                PrintField(GPID, Fields.Vehicle, 1, ": " & dtPrintDetailsM.Rows(0).Item("VehicleDetails").ToString, New System.Drawing.Font(ff, System.Drawing.FontStyle.Regular), e, ColCurrent + 10, rowstart + 90, ColCurrent + 125, rowstart + 90, 0, 0, True, True, 0, 0)
                PrintField(GPID, Fields.ToMeet, 1, ": " & dtPrintDetailsM.Rows(0).Item("EmpToMeet").ToString, New System.Drawing.Font(ff, System.Drawing.FontStyle.Regular), e, ColCurrent + 10, rowstart + 110, ColCurrent + 125, rowstart + 110, 0, 0, True, True, 0, 0)
                PrintField(GPID, Fields.Purpose, 1, ": " & dtPrintDetailsM.Rows(0).Item("Purpose").ToString, New Font(ff, FontStyle.Regular), e, ColCurrent + 10, rowstart + 130, ColCurrent + 125, rowstart + 130, 0, 0, True, True, 0, 0)
                PrintField(GPID, Fields.Material, 1, "Equipment if any ", New Font(ff, FontStyle.Bold), e, ColCurrent + 10, colStart + (1 * rowlen) + 10, ColCurrent + 10, rowstart + 150, 0, 0, False, False, 0, 0)
                PrintField(GPID, Fields.Material, 1, ": " & dtPrintDetailsM.Rows(0).Item("MaterialWithVisitor").ToString, New Font(ff, FontStyle.Regular), e, ColCurrent + 10, rowstart + 150, ColCurrent + 125, rowstart + 150, 0, 0, False, True, 0, 0)
                ' Remarks is joined without ToString, so a DBNull value goes through the &
                ' operator's own conversion and not through ToString.
                PrintField(GPID, Fields.Remarks, 1, ": " & dtPrintDetailsM.Rows(0).Item("Remarks"), New Font(ff, FontStyle.Regular), e, ColCurrent + 10, rowstart + 170, ColCurrent + 125, rowstart + 170, 0, 0, True, True, 0, 0)

                ' The right-hand block (token, date, time in) takes x = 350 and 425 and shares the
                ' first three row heights of the left block.
                PrintField(GPID, Fields.TokenNo, 1, ": " & dtPrintDetailsM.Rows(0).Item("TokenNo").ToString, New Font(ff, FontStyle.Regular), e, ColCurrent + 340, rowstart + 0, ColCurrent + 415, rowstart + 0, 0, 0, True, True, 0, 0)
                PrintField(GPID, Fields.IssueDate, 1, ": " & dtPrintDetailsM.Rows(0).Item("VisitDate").ToString, New Font(ff, FontStyle.Regular), e, ColCurrent + 340, rowstart + 20, ColCurrent + 415, rowstart + 20, 0, 0, True, True, 0, 0)
                PrintField(GPID, Fields.TimeIn, 1, ": " & dtPrintDetailsM.Rows(0).Item("InTime").ToString, New Font(ff, FontStyle.Regular), e, ColCurrent + 340, rowstart + 40, ColCurrent + 415, rowstart + 40, 0, 0, True, True, 0, 0)

                Dim TranNo As String = ""
                TranNo = dtPrintDetailsM.Rows(0).Item("TranId").ToString

                ' This pads the id to six digits and wraps it in asterisks. For TranId 42, Len is
                ' 2, Mid("000000", 1, 4) gives "0000" and the result is "*000042*". A six-digit id
                ' gets no padding, and neither does a longer id, which is kept whole.
                TranNo = "*" & Mid("000000", 1, Math.Max(0, 6 - Len(TranNo))) & TranNo & "*"

                ' The padded number is placed at (355, 194), below the right-hand block and the
                ' photo, and it is passed the 7-point Arial font.
                PrintField(GPID, Fields.Barcode, 3, TranNo, New Font("Arial", 7, FontStyle.Bold), e, ColCurrent + 225, colStart + (1 * rowlen) + 10, ColCurrent + 345, rowstart + 96, 0, 0, False, True, 0, 0)

                ' Both captions sit at y = 304, below the remarks row at 268: the visitor's at x =
                ' 355 and the authorised signatory's at x = 25.
                e.Graphics.DrawString("Visitor's Signature", New Font(ff, FontStyle.Bold), Brushes.Black, ColCurrent + 345, rowstart + 206)
                e.Graphics.DrawString("Authorised signatory", New Font(ff, FontStyle.Bold), Brushes.Black, 25, rowstart + 206)

            ElseIf dtPrintDetailsM.Rows.Count < 1 Then
                ' A transaction id with no row is recorded with server time, user id, the id and
                ' the first address of this machine's host entry. No message is shown, so the user
                ' gets an empty pass.
                clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime().ToString("MM/dd/yyyy hh:mm tt") & "'," & SMGLib.myUserId & "," & intRowid & ",'Printing the Gate Pass Header','Data Reader Has no Rows','PrintGatePass Procedure','Check code for printing the Header in gate pass','" & System.Net.Dns.GetHostByName(System.Net.Dns.GetHostName()).AddressList(0).ToString() & "')")
            End If
            '----------END PRINT DETAILS FOR MEETING----------
        Catch ex As Exception
            ' The user sees the message first, then the same details go to tbl_ErrorLog. Single
            ' quotes in the message and stack trace are doubled so they don't end the SQL string
            ' literals.
            MsgBox(ex.Message, MsgBoxStyle.Critical, SMGLib.strGlbApplicationName)
            clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime().ToString("MM/dd/yyyy hh:mm tt") & "'," & SMGLib.myUserId & "," & intRowid & ",'Printing the Gate Pass Header','" & Replace(ex.Message, "'", "''") & "','PrintGatePass Procedure','" & Replace(ex.StackTrace, "'", "''") & "','" & System.Net.Dns.GetHostByName(System.Net.Dns.GetHostName()).AddressList(0).ToString() & "')")
        End Try
    End Sub
    ''' <summary>
    ''' Does the same layout as PrintShortGPPelnerex, with the same query, fields and row heights,
    ''' for blank stock. It draws the logo, a border and a large "V" before the fields, places the
    ''' photo's second point elsewhere, and closes with a rule and four note lines.
    ''' </summary>
    Private Sub PrintShortGPPelnerexBlank(ByVal intRowid As Integer, ByVal GPID As Integer, ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByRef PrintDoc As PrintDocument)
        Dim strSql, Phone, Organization, MeetingPerson, CompanyNamePrint, Name, Department, CatName, Product, POnumber, deptPA As String
        Strsql = ""
        Dim ff As New Font("Arial", 10, FontStyle.Regular)
        Dim colWidth1, colWidth2, colStart, ColCurrent, RowCurrent As Integer
        colStart = 5
        ColCurrent = 10
        colWidth1 = 700 - (2 * ColCurrent)
        colWidth2 = 360 - (2 * colStart)
        Dim ImgHt, ImgWt As Int16
        Dim rowlen As Integer = 15 'Row height
        Dim rowstart As Integer = 98
        ImgWt = 75 : ImgHt = 75
        Dim fmt As New StringFormat
        fmt.LineAlignment = StringAlignment.Near
        fmt.Alignment = StringAlignment.Center
        Dim fmtRight As New StringFormat
        fmtRight.Alignment = StringAlignment.Far
        Dim strSqlM As String
        strSqlM = ""
        Try
            '----------PRINT DETAILS of Meeting----------
            strSqlM = "Select PR.CompanyLogo,PR.CompanyName,PR.CompanyAddress,TR.PersonsAccompanying,TR.TranId,TR.TokenNo,Convert(Varchar,Convert(Datetime,TR.VisitDate,103),103) AS VisitDate,TR.InTime,TR.VisitTime," & vbNewLine & _
            "VM.VisitorPhoto,VM.VisitorName,VM.VisitorPhone,EX.ExtCompanyName as Organization,AD.ExtCompanyAddress as Address,Ad.ExtCompanyCity as City, " & vbNewLine & _
            "AD.ExtCompanyPhone, TR.ExpectedDuration,TR.Purpose,TS.VehicleDetails,CT.CategoryName as VisitType,TS.MaterialWithVisitor,PR.Instructions, " & vbNewLine & _
            "US.EmpFullName as EmpToMeet,Isnull(DT.CategoryName,'') as Department,Isnull(ML.CategoryName,'') as MeetingLocation " & vbNewLine & _
            " , remarks From tbl_Parameters PR,tbl_Transaction TR  left join tbl_categories CT on TR.VisitTypeID = CT.CategoryId and CT.CategoryType = 'Visit Type' " & vbNewLine & _
            "left join tbl_VisitorMaster VM on TR.VisitorId=VM.VisitorId " & vbNewLine & _
            "left join tbl_ExternalCompany EX on EX.ExtCompanyId = TR.VisitorCompanyId " & vbNewLine & _
            "left join tbl_CompanyAddresses AD on AD.ExtCompanyId  = TR.VisitorCompanyId and TR.VisitorCompanyAddressId = AD.AddressId " & vbNewLine & _
            "left join tbl_Transactionsub TS on TR.TranId = TS.TranId " & vbNewLine & _
            "Left join tbl_Users US on TR.MainEmpToMeetId = US.UserId " & vbNewLine & _
            "left join tbl_Categories DT on DT.CategoryId = Us.DepartmentID and DT.CategoryType='Department' " & vbNewLine & _
            "left join tbl_Categories ML on ML.CategoryId = TR.MeetingLocation and ML.CategoryType='Meeting Location' " & vbNewLine & _
            "where TR.TranId=" & intRowid
            Dim dtPrintDetailsM As DataTable = clsFuncObj.GetDataset(strSqlM).Tables(0)
            If dtPrintDetailsM.Rows.Count >= 1 Then
                ''Meeting Details 
                If Not (IsDBNull(dtPrintDetailsM.Rows(0).Item("CompanyLogo"))) Then
                    ''----------- Print the company logo ----------
                    Dim b() As Byte = dtPrintDetailsM.Rows(0).Item("CompanyLogo")
                    ' This logo stream is closed once the logo is drawn, as the photo streams
                    ' below are closed after PrintField.
                    Using mstream As New System.IO.MemoryStream(b)
                        ' The logo is drawn at (208, 10), 85 by 85, which fills the space above the
                        ' first row at y 98. With no logo stored, the frame and fields still print.
                        Using logo As Image = Image.FromStream(mstream)
                            e.Graphics.DrawImage(logo, 208, 10, 85, 85)
                        End Using
                    End Using
                End If

                ' The frame starts at (5, 5) and ends at x 515 and y 372, which encloses every
                ' later drawing, including the last note line at y 358.
                e.Graphics.DrawRectangle(New Pen(Brushes.Black), colStart, ColCurrent - 5, 510, 367)

                ' Negative offsets move the 80-point glyph up and left so it sits in the page's
                ' top-left corner inside the frame.
                e.Graphics.DrawString("V", New Font("Arial Black", 80, FontStyle.Bold), Brushes.Black, -8, -30)


                If Not (IsDBNull(dtPrintDetailsM.Rows(0).Item("VisitorPhoto"))) Then
                    ''----------- Print the Photo ----------
                    Dim b() As Byte = dtPrintDetailsM.Rows(0).Item("VisitorPhoto")
                    Dim mstream As New System.IO.MemoryStream(b)
                    ' It is the same photo placement as the other layout, except the second
                    ' coordinate pair is (410, 10) instead of (425, 19).
                    Using img As Image = Image.FromStream(mstream)
                        PrintField(GPID, Fields.VisitorPhoto, 2, img, ff, e, ColCurrent + colWidth1 - ImgWt - 5, rowstart + 2, ColCurrent + 400, 10, ImgWt, ImgHt, False, True, 0, 0)
                    End Using
                    mstream.Close()
                End If
                PrintField(GPID, Fields.PersonName, 1, "Name ", New System.Drawing.Font(ff, System.Drawing.FontStyle.Bold), e, ColCurrent + 10, colStart + (1 * rowlen) + 10, ColCurrent + 10, rowstart + 0, 0, 0, False, False, 0, 0)
                PrintField(GPID, Fields.PersonName, 1, ": " & dtPrintDetailsM.Rows(0).Item("VisitorName").ToString, New System.Drawing.Font(ff, System.Drawing.FontStyle.Regular), e, ColCurrent + 10, rowstart + 0, ColCurrent + 125, rowstart + 0, 0, 0, False, True, 0, 0)
                PrintField(GPID, Fields.Organization, 4, ": " & dtPrintDetailsM.Rows(0).Item("Organization").ToString, New System.Drawing.Font(ff, System.Drawing.FontStyle.Regular), e, ColCurrent + 10, rowstart + 20, ColCurrent + 125, rowstart + 20, 190, 15, True, True, 0, 0)
                e.Graphics.DrawString(": ", New System.Drawing.Font(ff, System.Drawing.FontStyle.Regular), System.Drawing.Brushes.Black, ColCurrent + 145, rowstart + 40)
                PrintField(GPID, Fields.Address, 4, dtPrintDetailsM.Rows(0).Item("Address").ToString, New System.Drawing.Font(ff, System.Drawing.FontStyle.Regular), e, ColCurrent + 10, rowstart + 40, ColCurrent + 132, rowstart + 40, 200, 50, True, True, 0, 0)
                PrintField(GPID, Fields.Vehicle, 1, ": " & dtPrintDetailsM.Rows(0).Item("VehicleDetails").ToString, New System.Drawing.Font(ff, System.Drawing.FontStyle.Regular), e, ColCurrent + 10, rowstart + 90, ColCurrent + 125, rowstart + 90, 0, 0, True, True, 0, 0)
                PrintField(GPID, Fields.ToMeet, 1, ": " & dtPrintDetailsM.Rows(0).Item("EmpToMeet").ToString, New System.Drawing.Font(ff, System.Drawing.FontStyle.Regular), e, ColCurrent + 10, rowstart + 110, ColCurrent + 125, rowstart + 110, 0, 0, True, True, 0, 0)
                PrintField(GPID, Fields.Purpose, 1, ": " & dtPrintDetailsM.Rows(0).Item("Purpose").ToString, New Font(ff, FontStyle.Regular), e, ColCurrent + 10, rowstart + 130, ColCurrent + 125, rowstart + 130, 0, 0, True, True, 0, 0)
                PrintField(GPID, Fields.Material, 1, "Equipment if any ", New Font(ff, FontStyle.Bold), e, ColCurrent + 10, colStart + (1 * rowlen) + 10, ColCurrent + 10, rowstart + 150, 0, 0, False, False, 0, 0)
                PrintField(GPID, Fields.Material, 1, ": " & dtPrintDetailsM.Rows(0).Item("MaterialWithVisitor").ToString, New Font(ff, FontStyle.Regular), e, ColCurrent + 10, rowstart + 150, ColCurrent + 125, rowstart + 150, 0, 0, False, True, 0, 0)
                PrintField(GPID, Fields.Remarks, 1, ": " & dtPrintDetailsM.Rows(0).Item("Remarks"), New Font(ff, FontStyle.Regular), e, ColCurrent + 10, rowstart + 170, ColCurrent + 125, rowstart + 170, 0, 0, True, True, 0, 0)

                PrintField(GPID, Fields.TokenNo, 1, ": " & dtPrintDetailsM.Rows(0).Item("TokenNo").ToString, New Font(ff, FontStyle.Regular), e, ColCurrent + 340, rowstart + 0, ColCurrent + 415, rowstart + 0, 0, 0, True, True, 0, 0)
                PrintField(GPID, Fields.IssueDate, 1, ": " & dtPrintDetailsM.Rows(0).Item("VisitDate").ToString, New Font(ff, FontStyle.Regular), e, ColCurrent + 340, rowstart + 20, ColCurrent + 415, rowstart + 20, 0, 0, True, True, 0, 0)
                PrintField(GPID, Fields.TimeIn, 1, ": " & dtPrintDetailsM.Rows(0).Item("InTime").ToString, New Font(ff, FontStyle.Regular), e, ColCurrent + 340, rowstart + 40, ColCurrent + 415, rowstart + 40, 0, 0, True, True, 0, 0)

                Dim TranNo As String = ""
                TranNo = dtPrintDetailsM.Rows(0).Item("TranId").ToString

                ' It is the same six-digit padding as before: "7" becomes "*000007*", and an id of
                ' more than six characters is kept whole.
                TranNo = "*" & Mid("000000", 1, Math.Max(0, 6 - Len(TranNo))) & TranNo & "*"

                PrintField(GPID, Fields.Barcode, 3, TranNo, New Font("Arial", 7, FontStyle.Bold), e, ColCurrent + 225, colStart + (1 * rowlen) + 10, ColCurrent + 345, rowstart + 96, 0, 0, False, True, 0, 0)

                e.Graphics.DrawString("Authorised signatory", New Font(ff, FontStyle.Bold), Brushes.Black, 25, rowstart + 206)
                e.Graphics.DrawString("Visitor's Signature", New Font(ff, FontStyle.Bold), Brushes.Black, ColCurrent + 345, rowstart + 206)
                ' The rule at y 326 runs from x 10 to 507, between the signature captions at 304
                ' and the first note at 328, and it stays inside the frame's right edge at 515.
                e.Graphics.DrawLine(Pens.Black, 10, 326, 507, 326)
                ' The notes are 7-point lines at y 328, 338, 348 and 358, 10 apart, and all of
                ' them end above the frame's bottom at 372.
                e.Graphics.DrawString("1. Please return pass at gate. If found please return to Valdevio Ltd. 12 Sample Road, Sample Town Tel: 5550100", New Font("Arial", 7, FontStyle.Regular), Brushes.Black, 10, rowstart + 230)
                e.Graphics.DrawString("2. Photography within the plant area strictly prohibited.", New Font("Arial", 7, FontStyle.Regular), Brushes.Black, 10, rowstart + 240)
                e.Graphics.DrawString("3. Smoking and chewing of tobaco within plant area and inside the office buildings prohibited.", New Font("Arial", 7, FontStyle.Regular), Brushes.Black, 10, rowstart + 250)
                e.Graphics.DrawString("4. Please declare all equipment being carried alongwith.", New Font("Arial", 7, FontStyle.Regular), Brushes.Black, 10, rowstart + 260)

            ElseIf dtPrintDetailsM.Rows.Count < 1 Then
                ' This logs an empty result the same way as the other layout. The text names the
                ' same procedure, so the two layouts' entries cannot be told apart.
                clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime().ToString("MM/dd/yyyy hh:mm tt") & "'," & SMGLib.myUserId & "," & intRowid & ",'Printing the Gate Pass Header','Data Reader Has no Rows','PrintGatePass Procedure','Check code for printing the Header in gate pass','" & System.Net.Dns.GetHostByName(System.Net.Dns.GetHostName()).AddressList(0).ToString() & "')")
            End If
            '----------END PRINT DETAILS FOR MEETING----------
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, SMGLib.strGlbApplicationName)
            ' This is the same logging as the other layout's handler, with quotes doubled in the
            ' message and stack trace. The logo stream is closed even when an exception is raised
            ' while the logo is drawn.
            clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime().ToString("MM/dd/yyyy hh:mm tt") & "'," & SMGLib.myUserId & "," & intRowid & ",'Printing the Gate Pass Header','" & Replace(ex.Message, "'", "''") & "','PrintGatePass Procedure','" & Replace(ex.StackTrace, "'", "''") & "','" & System.Net.Dns.GetHostByName(System.Net.Dns.GetHostName()).AddressList(0).ToString() & "')")
        End Try
    End Sub
End Class
