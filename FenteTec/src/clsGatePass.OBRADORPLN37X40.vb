Imports System.Data.SqlClient
Imports System.Drawing
Imports System.Drawing.Printing


Partial Public Class clsGatePass

#Region "Print Gate Pass "

    ''' <summary>
    ''' Draws one gate pass onto the page for the transaction whose TranId equals intRowid. It runs
    ''' a single query, and if a row comes back it lays out fixed bands from top to bottom, each
    ''' closed by a horizontal divider. GPID and a numeric field code go with every PrintField call.
    ''' An empty result or any exception writes a row to tbl_ErrorLog.
    ''' </summary>
    Public Sub Print_OBRADOR_GP_PLN37X40(ByVal intRowid As Integer, ByVal GPID As Integer, ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByRef PrintDoc As System.Drawing.Printing.PrintDocument)
        Dim NewFont As New Font("Arial", 8, FontStyle.Regular)
        Dim NewFontBox As New Font("Arial", 7, FontStyle.Regular)
        ' MLeft and MTop are the margins behind every coordinate. PgUW works out to 340 - 20 = 320
        ' and PgRV to 394 - 40 = 354.
        Dim MLeft As Integer = 10, MTop As Integer = 20
        Dim UW As Short, PW As Short

        'Calculate Page UW, PW & RV 
        Dim PgUW As Integer = 340 - (2 * MLeft)
        Dim PgRV As Integer = 394 - (2 * MTop)
        ' Rows within a band are spaced at multiples of rowheight, so a band of n rows is followed
        ' by a divider at y + n * 15.
        Dim rowheight As Integer = 15
        Dim y As Integer = 20
        UW = 100
        PW = 100

        Dim dvTemp As New DataView
        Dim St As String

        ' The outer frame starts at 20 - 15 = 5 across and 10 - 5 = 5 down, and is 340 wide and
        ' 364 tall.
        e.Graphics.DrawRectangle(New Pen(Brushes.Black), MTop - 15, MLeft - 5, PgUW + 20, PgRV + 10)

        ' sf centres text on the x passed to it and is used under the middle signature. sr
        ' right-aligns so the security caption ends at its x.
        Dim sf As New StringFormat
        sf.LineAlignment = StringAlignment.Near
        sf.Alignment = StringAlignment.Center
        Dim sr As New StringFormat
        sr.Alignment = StringAlignment.Far
        St = ""
        Try
            ' tbl_Parameters is listed without a join condition, so its columns appear on every
            ' result row. Only the first row of the result is read below.
            St = "Select PR.CompanyLogo,PR.CompanyName,PR.CompanyAddress,TR.PersonsAccompanying,TR.TranId,TR.TokenNo,TR.VisitDate,TR.InTime,TR.VisitTime," & vbLf & _
                   "VM.VisitorPhoto,VM.VisitorName,VM.VisitorPhone,EX.ExtCompanyName as Organization,AD.ExtCompanyAddress as Address,Ad.ExtCompanyCity as City, " & vbLf & _
                   "AD.ExtCompanyPhone, TR.ExpectedDuration,TR.Purpose,TS.VehicleDetails,CT.CategoryName as VisitType,TS.MaterialWithVisitor,PR.Instructions, " & vbLf & _
                   "US.EmpFullName as EmpToMeet,Isnull(DT.CategoryName,'') as Department,Isnull(ML.CategoryName,'') as MeetingLocation " & vbLf & _
                   ", DS.CategoryName as Designation, Remarks  " & _
                  "From tbl_Parameters PR,tbl_Transaction TR  left join tbl_categories CT on TR.VisitTypeID = CT.CategoryId and CT.CategoryType = 'Visit Type' " & vbLf & _
                  "left join tbl_VisitorMaster VM on TR.VisitorId=VM.VisitorId " & vbLf & _
                  "left join tbl_ExternalCompany EX on EX.ExtCompanyId = TR.VisitorCompanyId " & vbLf & _
                  "left join tbl_CompanyAddresses AD on AD.ExtCompanyId  = TR.VisitorCompanyId and TR.VisitorCompanyAddressId = AD.AddressId " & vbLf & _
                  "left join tbl_Transactionsub TS on TR.TranId = TS.TranId " & vbLf & _
                  "Left join tbl_Users US on TR.MainEmpToMeetId = US.UserId " & vbLf & _
                  "left join tbl_Categories DT on DT.CategoryId = Us.DepartmentID and DT.CategoryType='Department' " & vbLf & _
                  "left join tbl_Categories DS on DS.CategoryId = US.DesignationID and DS.CategoryType='Designation' " & vbLf & _
                  "left join tbl_Categories ML on ML.CategoryId = TR.MeetingLocation and ML.CategoryType='Meeting Location' " & vbLf & _
                  "where TR.TranId=" & intRowid
            dvTemp = clsFuncObj.GetDataset(St).Tables(0).DefaultView
            ' With no matching transaction nothing is drawn, and the else branch only logs the
            ' miss.
            If dvTemp.Table.Rows.Count > 0 Then
                PrintField(GPID, Fields.TokenNo, 1, dvTemp.Item(0).Item("TokenNo").ToString, New Font(NewFont, FontStyle.Bold), e, MLeft + 225, MTop + 1 * rowheight + 10, MLeft + 285, MTop + 1 * rowheight + 10)

                ' The first band starts at y = 20 + 45 = 65. The colon at MLeft + 95 sits just
                ' left of the value column at MLeft + 100.
                y = MTop + 45
                e.Graphics.DrawString(":", NewFont, Brushes.Black, MLeft + 95, y)
                PrintField(GPID, Fields.GatePassNo, 1, dvTemp.Item(0).Item("TranId").ToString, New Font(NewFont, FontStyle.Bold), e, MLeft + 2, y, MLeft + 100, y)

                e.Graphics.DrawString(":", NewFont, Brushes.Black, MLeft + 210, y)
                PrintField(GPID, Fields.IssueDate, 1, Format(CDate(dvTemp.Item(0).Item("VisitDate")), "dd/MM/yyyy"), New Font(NewFont, FontStyle.Bold), e, MLeft + 160, y, MLeft + 215, y)
                ' VisitDate and VisitTime are joined into one string before CDate parses it. "HH"
                ' is the 24-hour hour, so 14:30 prints as 14:30.
                PrintField(GPID, Fields.TimeIn, 1, Format(CDate(dvTemp.Item(0).Item("VisitDate") & " " & dvTemp.Item(0).Item("VisitTime")), "HH:mm"), New Font(NewFont, FontStyle.Bold), e, MLeft + 275, y, MLeft + 275, y, , , False, True)

                e.Graphics.DrawLine(New Pen(Brushes.Black), MLeft - 5, y + 1 * rowheight, MLeft + PgUW + 15, y + 1 * rowheight)
                ' Each band moves y past its divider plus 3 pixels of padding. Here y becomes 65 +
                ' 15 + 3 = 83.
                y = y + 1 * rowheight + 3
                e.Graphics.DrawString(":", NewFont, Brushes.Black, MLeft + 95, y)
                PrintField(GPID, Fields.PersonName, 4, dvTemp.Item(0).Item("VisitorName").ToString, New Font(NewFont, FontStyle.Bold), e, MLeft + 2, y, MLeft + 100, y, 125, 12)
                ' The photo column may be NULL. When it is, nothing is drawn in the photo area at
                ' the right.
                If Not IsDBNull(dvTemp.Item(0).Item("VisitorPhoto")) Then
                    Dim arrImage() As Byte = CType(dvTemp.Item(0).Item("VisitorPhoto"), Byte())
                    Dim ms As New System.IO.MemoryStream(arrImage)
                    ' The photo box is UW by PW (100 by 100) and starts at x = 10 + 320 - 100 - 1
                    ' = 229, to the right of the 125-wide text fields.
                    Dim imgPhoto As System.Drawing.Image = System.Drawing.Image.FromStream(ms)
                    PrintField(GPID, Fields.VisitorPhoto, 2, imgPhoto, NewFont, e, MLeft + PgUW - UW - 1, y + 2, MLeft + PgUW - UW + 10, y + 2, UW, PW, False, True)
                    imgPhoto.Dispose()
                    ms.Close()
                End If

                e.Graphics.DrawString(":", NewFont, Brushes.Black, MLeft + 95, y + 1 * rowheight)
                PrintField(GPID, Fields.Organization, 4, dvTemp.Item(0).Item("Organization").ToString, New Font(NewFont, FontStyle.Bold), e, MLeft + 2, y + 1 * rowheight, MLeft + 100, y + 1 * rowheight, 125, 12)

                Dim p As String = ""
                ' A comma goes between address and city only when both are non-empty. "Plot 4" and
                ' "Springfield" give "Plot 4, Springfield", while an empty city gives "Plot 4 ".
                p = IIf(dvTemp.Item(0).Item("Address").ToString <> "" And dvTemp.Item(0).Item("City").ToString <> "", ", ", " ")
                e.Graphics.DrawString(":", NewFont, Brushes.Black, MLeft + 95, y + 2 * rowheight)
                PrintField(GPID, Fields.Address, 4, dvTemp.Item(0).Item("Address").ToString & p & dvTemp.Item(0).Item("City").ToString, NewFont, e, MLeft + 2, y + 2 * rowheight, MLeft + 100, y + 2 * rowheight, 125, 40)

                ' The address is given a box 40 high for wrapped lines, so y jumps two rows plus
                ' 40, from 83 to 153.
                y = y + 2 * rowheight + 40
                e.Graphics.DrawString(":", NewFont, Brushes.Black, MLeft + 95, y)
                PrintField(GPID, Fields.Telephone, 1, dvTemp.Item(0).Item("ExtCompanyPhone").ToString, NewFont, e, MLeft + 2, y, MLeft + 100, y)
                e.Graphics.DrawString(":", NewFont, Brushes.Black, MLeft + 95, y + 1 * rowheight)
                PrintField(GPID, Fields.Vehicle, 1, dvTemp.Item(0).Item("VehicleDetails").ToString, NewFont, e, MLeft + 2, y + 1 * rowheight, MLeft + 100, y + 1 * rowheight)
                e.Graphics.DrawString("Material ", NewFont, Brushes.Black, MLeft + 2, y + 2 * rowheight)
                e.Graphics.DrawString(":", NewFont, Brushes.Black, MLeft + 95, y + 2 * rowheight)
                Dim materiallist As String
                materiallist = dvTemp.Item(0).Item("MaterialWithVisitor").ToString
                PrintField(GPID, Fields.Material, 1, materiallist, NewFont, e, MLeft + 2, y + 2 * rowheight, MLeft + 100, y + 2 * rowheight, , , False)


                e.Graphics.DrawLine(New Pen(Brushes.Black), MLeft - 5, y + 3 * rowheight, MLeft + PgUW + 15, y + 3 * rowheight)

                ' The host band starts at y = 153 + 45 + 3 = 201.
                y = y + 3 * rowheight + 3
                e.Graphics.DrawString(":", NewFont, Brushes.Black, MLeft + 95, y)
                PrintField(GPID, Fields.ToMeet, 1, dvTemp.Item(0).Item("EmpToMeet").ToString, New Font(NewFont, FontStyle.Bold), e, MLeft + 2, y, MLeft + 100, y)
                ' The query wraps MeetingLocation in Isnull, so the value here is a string,
                ' possibly empty, and never DBNull. The " at ..." suffix is placed at MLeft + 220,
                ' after the host name.
                If dvTemp.Item(0).Item("MeetingLocation") <> "" Then
                    PrintField(GPID, Fields.MeetingLocation, 1, " at " & dvTemp.Item(0).Item("MeetingLocation"), New Font(NewFont, FontStyle.Regular), e, MLeft + 2, y, MLeft + 220, y)
                End If
                e.Graphics.DrawString(":", NewFont, Brushes.Black, MLeft + 95, y + 1 * rowheight)
                PrintField(GPID, Fields.Department, 1, dvTemp.Item(0).Item("Department"), NewFont, e, MLeft + 2, y + 1 * rowheight, MLeft + 100, y + 1 * rowheight)
                e.Graphics.DrawString(":", NewFont, Brushes.Black, MLeft + 95, y + 2 * rowheight)
                PrintField(GPID, Fields.Purpose, 1, dvTemp.Item(0).Item("Purpose").ToString, NewFont, e, MLeft + 2, y + 2 * rowheight, MLeft + 100, y + 2 * rowheight)
                ' The Out Time label and its colon are drawn with nothing after them, leaving
                ' space to fill in by hand.
                e.Graphics.DrawString("Out Time ", NewFont, Brushes.Black, MLeft + 200, y + 3 * rowheight)
                e.Graphics.DrawString(":", NewFont, Brushes.Black, MLeft + 251, y + 3 * rowheight)

                e.Graphics.DrawString(":", NewFont, Brushes.Black, MLeft + 95, y + 3 * rowheight)

                PrintField(GPID, Fields.ExpDuration, 1, dvTemp.Item(0).Item("ExpectedDuration").ToString, NewFont, e, MLeft + 2, y + 3 * rowheight, MLeft + 100, y + 3 * rowheight)
                e.Graphics.DrawLine(New Pen(Brushes.Black), MLeft - 5, y + 4 * rowheight, MLeft + PgUW + 15, y + 4 * rowheight)

                ' The helmet and camera band starts at y = 201 + 60 + 3 = 264.
                y = y + 4 * rowheight + 3
                Dim RmarkStr As String = dvTemp.Item(0).Item("Remarks").ToString
                Dim HelmetNumber As String = ""
                Dim CameraNo As String = ""
                Try
                    ' Lower-casing makes the markers match in any case. Both helmet branches cut
                    ' from a fixed offset, 12 or 11, which is the marker's length, so they rely on
                    ' the marker opening the remarks. For "Helmet No. : 15 Box No. : 7", "box no."
                    ' is at 16, Substring(12, 4) is " 15 " and Trim gives "15".
                    Dim BoxPos As Integer = RmarkStr.ToLower.IndexOf("box no.")
                    If BoxPos < 0 Then BoxPos = RmarkStr.Length
                    If RmarkStr.ToLower.Contains("helmet no. :") Then
                        HelmetNumber = RmarkStr.Substring(12, BoxPos - 12).Trim
                    End If
                    If RmarkStr.ToLower.Contains("helmet no.:") Then
                        HelmetNumber = RmarkStr.Substring(11, BoxPos - 11)
                    End If
                    ' The camera number is everything after the box marker. In the same example
                    ' IndexOf gives 16, the start is 25 and the length is 27 - 16 - 9 = 2, giving
                    ' " 7", trimmed to "7".
                    If RmarkStr.ToLower.Contains("box no. :") Then
                        CameraNo = RmarkStr.Substring(RmarkStr.ToLower.IndexOf("box no. :") + 9, RmarkStr.Length - RmarkStr.ToLower.IndexOf("box no. :") - 9).Trim
                    End If
                    If RmarkStr.ToLower.Contains("box no.:") Then
                        CameraNo = RmarkStr.Substring(RmarkStr.ToLower.IndexOf("box no.:") + 8, RmarkStr.Length - RmarkStr.ToLower.IndexOf("box no.:") - 8).Trim
                    End If
                Catch ex As Exception
                End Try

                e.Graphics.DrawString("Helmet No. : ", NewFont, Brushes.Black, MLeft + 2, y)
                e.Graphics.DrawString(HelmetNumber, NewFont, Brushes.Black, MLeft + 67, y)

                e.Graphics.DrawString("Camera Mobile Box No. : ", NewFont, Brushes.Black, MLeft + 130, y)
                e.Graphics.DrawString(CameraNo, NewFont, Brushes.Black, MLeft + 258, y)

                e.Graphics.DrawLine(New Pen(Brushes.Black), MLeft - 5, y + 1 * rowheight, MLeft + PgUW + 15, y + 1 * rowheight)


                ' 20 pixels of blank space are left for signatures before the captions, so y
                ' becomes 264 + 15 + 20 = 299.
                y = y + 1 * rowheight + 20

                PrintField(GPID, Fields.Visitorsign, 1, "(Visitor Sign.)", NewFont, e, MLeft + 2, y + 1 * rowheight, MLeft + 2, y + 1 * rowheight - 7, , , False)

                ' The host's name is centred at MLeft + 160, between the visitor caption on the
                ' left and the security caption on the right.
                e.Graphics.DrawString("(" & dvTemp.Item(0).Item("EmpToMeet") & ")", NewFont, Brushes.Black, MLeft + (PgUW / 2), y + 1 * rowheight - 7, sf)
                e.Graphics.DrawString("(Security Sign.)", NewFont, Brushes.Black, MLeft + (PgUW) - 5, y + 1 * rowheight - 7, sr)
                ' Designation is not wrapped in Isnull in the query, hence the DBNull test. A
                ' non-null value gives "Manager , Finance", and a null one gives just the
                ' department.
                e.Graphics.DrawString(IIf(IsDBNull(dvTemp.Item(0).Item("Designation")) = True, "", dvTemp.Item(0).Item("Designation") & " , ") & dvTemp.Item(0).Item("Department"), NewFontBox, Brushes.Black, MLeft + (PgUW / 2), y + 1 * rowheight + 3, sf)


                e.Graphics.DrawLine(New Pen(Brushes.Black), MLeft - 5, y + 2 * rowheight, MLeft + PgUW + 15, y + 2 * rowheight)
                y = y + 2 * rowheight
                ' The barcode text is the TranId left-padded with zeros to six digits and wrapped
                ' in asterisks, the start and stop characters used by Code 39 barcode fonts.
                ' TranId 42 gives "*000042*". A TranId longer than six digits is used unpadded.
                St = dvTemp.Item(0).Item("TranId").ToString

                St = "*" & St.PadLeft(6, "0"c) & "*"
                'Print Day BarCode Area
                PrintField(GPID, Fields.Barcode, 3, St, New Font("Arial", 7, FontStyle.Regular), e, MLeft + 7, y + 5, MLeft + (PgUW / 2 - 65), y + 5, , , False, True)

                dvTemp.Dispose()
            Else
                ' The log row records the server time, the current user, the requested TranId,
                ' fixed description texts, and the first address that DNS returns for this
                ' machine.
                clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime.ToString("MM/dd/yyyy hh:mm tt") & "'," & myUserId & "," & intRowid & _
                                            ",'Printing the Gate Pass Header','Data Reader Has no Rows','PrintGatePass Procedure','Check code for printing the Header in gate pass','" & System.Net.Dns.GetHostByName(System.Net.Dns.GetHostName()).AddressList(0).ToString & "')")
            End If
        Catch ex As Exception
            ' The message box is shown before the log insert runs, so the insert happens only
            ' after the user dismisses it.
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, strGlbApplicationName)
            ' Apostrophes in the message and stack trace are doubled so the text stays inside the
            ' quoted SQL literals.
            clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime.ToString("MM/dd/yyyy hh:mm tt") & "'," & myUserId & "," & intRowid & _
                                        ",'Printing the Gate Pass Header','" & Replace(ex.Message, "'", "''") & "','PrintGatePass Procedure','" & Replace(ex.StackTrace, "'", "''") & "','" & System.Net.Dns.GetHostByName(System.Net.Dns.GetHostName()).AddressList(0).ToString & "')")
        End Try
    End Sub


#End Region

End Class
