Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Drawing.Graphics
Imports System.Drawing.Printing
Imports System.Convert
Imports System.Net
Imports System.Math


Partial Public Class clsGatePass
#Region "Printing..."
    ''' <summary>
    ''' Draws one complete pass onto e.Graphics for the transaction whose TranId equals intRowid,
    ''' and forwards GPID to every PrintField call. The layout is built from absolute pixel offsets
    ''' on a 340-wide card: a running YPos cursor moves down section by section, and horizontal
    ''' rules separate the blocks. Only the first row of the query result is printed. Any exception
    ''' is shown to the user and then written to tbl_ErrorLog; whatever was drawn before the failure
    ''' stays on the page.
    ''' </summary>
    Public Sub PrintGPPLN37X40NMDCKD(ByVal intRowid As Integer, ByVal GPID As Integer, ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByRef PrintDoc As System.Drawing.Printing.PrintDocument)
        Dim strLine As String = ""
        Dim dsPrintGatePassHdr As DataView
        Dim fontHeading As New System.Drawing.Font("Arial", 8, FontStyle.Regular)
        Dim fontSmall As New System.Drawing.Font("Arial", 7, FontStyle.Regular)
        Dim fontBold As New System.Drawing.Font(fontHeading, FontStyle.Bold)
        Dim penRule As New Pen(Brushes.Black)
        Dim strSql As String
        Dim PrintWidth As Int32
        Dim PrintHeight As Int32
        Dim BorderYTop As Int32
        Dim BorderXLft As Int32
        Dim BorderYMin As Int32
        ' Row pitch: stacked rows inside a block sit at YPos plus 1, 2 or 3 times this value.
        Dim iSpace As Int32 = 15
        Dim PageCenter As Int32
        Dim YPos As Int32 = 20
        Dim picSignImgWidth As Int16
        Dim picSignImgHeight As Int16
        Dim p_style As New StringFormat
        Dim r_style As New StringFormat

        ' With BorderXLft at 0, PrintWidth is 340 - 0 = 340, and every x offset below is measured
        ' from the left edge.
        BorderXLft = 0
        BorderYTop = 22
        PrintWidth = 340 - (2 * BorderXLft)
        PrintHeight = 394 - (2 * BorderYTop)
        iSpace = 15
        ' The photo box is 100 by 100 and sits flush right: x = 0 + 340 - 100 - 1 = 239.
        picSignImgHeight = 100
        picSignImgWidth = 100
        dsPrintGatePassHdr = New DataView
        ' p_style centres text on the given x, for the host name under the middle signature;
        ' r_style right-aligns text so it ends at the given x, for the security caption.
        p_style = New StringFormat
        p_style.LineAlignment = StringAlignment.Near
        p_style.Alignment = StringAlignment.Center

        r_style = New StringFormat
        r_style.Alignment = StringAlignment.Far


        strSql = ""

        Try

            ' Every lookup is a left join, so a missing visitor, company, category or user yields
            ' nulls rather than dropping the transaction. Department and MeetingLocation are
            ' wrapped in Isnull to '' because later code compares and concatenates them without
            ' ToString. tbl_Parameters is comma-joined with no condition, so each parameter row
            ' repeats the transaction; only row 0 is read.
            strSql = "Select PR.CompanyLogo,PR.CompanyName,PR.CompanyAddress,TR.PersonsAccompanying,TR.TranId,TR.TokenNo,TR.VisitDate,TR.InTime,TR.VisitTime," & vbLf & _
                   "VM.VisitorPhoto,VM.VisitorName,VM.VisitorPhone,EX.ExtCompanyName as Organization,AD.ExtCompanyAddress as Address,Ad.ExtCompanyCity as City, " & vbLf & _
                   "AD.ExtCompanyPhone, TR.ExpectedDuration,TR.Purpose,TS.VehicleDetails,CT.CategoryName as VisitType,TS.MaterialWithVisitor,PR.Instructions, " & vbLf & _
                   "US.EmpFullName as EmpToMeet,Isnull(DT.CategoryName,'') as Department,Isnull(ML.CategoryName,'') as MeetingLocation " & vbLf & _
                   ", DS.CategoryName as Designation, Remarks  From tbl_Parameters PR,tbl_Transaction TR  left join tbl_categories CT on TR.VisitTypeID = CT.CategoryId and CT.CategoryType = 'Visit Type' " & vbLf & _
                   "left join tbl_VisitorMaster VM on TR.VisitorId=VM.VisitorId " & vbLf & _
                   "left join tbl_ExternalCompany EX on EX.ExtCompanyId = TR.VisitorCompanyId " & vbLf & _
                   "left join tbl_CompanyAddresses AD on AD.ExtCompanyId  = TR.VisitorCompanyId and TR.VisitorCompanyAddressId = AD.AddressId " & vbLf & _
                   "left join tbl_Transactionsub TS on TR.TranId = TS.TranId " & vbLf & _
                   "Left join tbl_Users US on TR.MainEmpToMeetId = US.UserId " & vbLf & _
                   "left join tbl_Categories DT on DT.CategoryId = Us.DepartmentID and DT.CategoryType='Department' " & vbLf & _
                   "left join tbl_Categories DS on DS.CategoryId = US.DesignationID and DS.CategoryType='Designation' " & vbLf & _
                   "left join tbl_Categories ML on ML.CategoryId = TR.MeetingLocation and ML.CategoryType='Meeting Location' " & vbLf & _
                   "where TR.TranId=" & intRowid

            ' The row count is checked on the view's underlying table, so an empty result goes to
            ' the error-log branch instead of the drawing code.
            dsPrintGatePassHdr = clsFuncObj.GetDataset(strSql).Tables(0).DefaultView

            If dsPrintGatePassHdr.Table.Rows.Count > 0 Then

                Call PrintField(GPID, Fields.TokenNo, 1, dsPrintGatePassHdr(0).Item("TokenNo").ToString, fontBold, e, BorderXLft + 225, BorderYTop + 1 * iSpace + 10, BorderXLft + 285, BorderYTop + 1 * iSpace + 10, 0, 0, True, False, 0, 0)

                ' The first detail row sits at 22 + 45 = 67, below the token printed near the top
                ' right.
                YPos = BorderYTop + 45

                ' The colon is drawn separately at x 95, between the two x positions given to
                ' PrintField (2 and 100), so all labels line up on one column.
                e.Graphics.DrawString(":", fontHeading, Brushes.Black, BorderXLft + 95, YPos)
                Call PrintField(GPID, Fields.GatePassNo, 1, dsPrintGatePassHdr(0).Item("TranId").ToString, fontBold, e, BorderXLft + 2, YPos, BorderXLft + 100, YPos, 0, 0, True, False, 0, 0)

                e.Graphics.DrawString(":", fontHeading, Brushes.Black, BorderXLft + 210, YPos)
                Call PrintField(GPID, Fields.IssueDate, 1, Format(CDate(dsPrintGatePassHdr(0).Item("VisitDate")), "dd/MM/yyyy"), fontBold, e, BorderXLft + 160, YPos, BorderXLft + 215, YPos, 0, 0, True, False, 0, 0)

                ' The date and the VisitTime text are joined and parsed together, then formatted
                ' as "HH:mm". That is a 24-hour clock, so 14:30 prints as
                ' 14:30.
                Call PrintField(GPID, Fields.TimeIn, 1, Format(CDate(dsPrintGatePassHdr(0).Item("VisitDate") & " " & dsPrintGatePassHdr(0).Item("VisitTime")), "HH:mm"), fontBold, e, BorderXLft + 275, YPos, BorderXLft + 275, YPos, 0, 0, False, True, 0, 0)

                ' The rule sits at 67 + 15 = 82. The next block starts 3 pixels lower, at 85.
                e.Graphics.DrawLine(penRule, BorderXLft, YPos + 1 * iSpace, BorderXLft + PrintWidth, YPos + 1 * iSpace)

                YPos = YPos + 1 * iSpace + 3
                e.Graphics.DrawString(":", fontHeading, Brushes.Black, BorderXLft + 95, YPos)
                Call PrintField(GPID, Fields.PersonName, 4, dsPrintGatePassHdr(0).Item("VisitorName").ToString, fontBold, e, BorderXLft + 2, YPos, BorderXLft + 100, YPos, 125, 12, True, False, 0, 0)

                ' The photo is drawn only when the column holds data. The bytes are decoded into
                ' an Image through a MemoryStream, and the stream is closed only after PrintField
                ' has returned.
                If Not IsDBNull(dsPrintGatePassHdr(0).Item("VisitorPhoto")) Then
                    Dim arrImage() As Byte = CType(dsPrintGatePassHdr(0).Item("VisitorPhoto"), Byte())
                    Using ms As New IO.MemoryStream(arrImage)
                        Using imgPhoto As Image = Image.FromStream(ms)
                            Call PrintField(GPID, Fields.VisitorPhoto, 2, imgPhoto, fontHeading, e, BorderXLft + PrintWidth - picSignImgWidth - 1, YPos + 2, BorderXLft + PrintWidth - picSignImgWidth - 2, YPos + 2, picSignImgWidth, picSignImgHeight, False, True, 0, 0)
                        End Using
                    End Using
                End If

                e.Graphics.DrawString(":", fontHeading, Brushes.Black, BorderXLft + 95, YPos + 1 * iSpace)
                Call PrintField(GPID, Fields.Organization, 4, dsPrintGatePassHdr(0).Item("Organization").ToString, fontBold, e, BorderXLft + 2, YPos + 1 * iSpace, BorderXLft + 100, YPos + 1 * iSpace, 125, 12, True, False, 0, 0)

                Dim A As String = ""
                ' The comma separator is used only when both parts are non-empty. For example
                ' "Plot 4" and "Pune" give "Plot 4, Pune"; a blank address gives " Pune".
                A = IIf(dsPrintGatePassHdr(0).Item("Address").ToString <> "" And dsPrintGatePassHdr(0).Item("City").ToString <> "", ", ", " ")

                e.Graphics.DrawString(":", fontHeading, Brushes.Black, BorderXLft + 95, YPos + 2 * iSpace)
                Call PrintField(GPID, Fields.Address, 4, (dsPrintGatePassHdr(0).Item("Address").ToString & A & dsPrintGatePassHdr(0).Item("City").ToString), fontHeading, e, BorderXLft + 2, YPos + 2 * iSpace, BorderXLft + 100, YPos + 2 * iSpace, 125, 40, True, False, 0, 0)

                ' The address block is allowed 40 pixels of height, so the phone row starts at 85
                ' + 30 + 40 = 155.
                YPos = YPos + 2 * iSpace + 40
                e.Graphics.DrawString(":", fontHeading, Brushes.Black, BorderXLft + 95, YPos)
                Call PrintField(GPID, Fields.Telephone, 1, dsPrintGatePassHdr(0).Item("ExtCompanyPhone").ToString, fontHeading, e, BorderXLft + 2, YPos, BorderXLft + 100, YPos, 0, 0, True, False, 0, 0)

                e.Graphics.DrawString(":", fontHeading, Brushes.Black, BorderXLft + 95, YPos + 1 * iSpace)
                Call PrintField(GPID, Fields.Vehicle, 1, dsPrintGatePassHdr(0).Item("VehicleDetails").ToString, fontHeading, e, BorderXLft + 2, YPos + 1 * iSpace, BorderXLft + 100, YPos + 1 * iSpace, 0, 0, True, False, 0, 0)

                e.Graphics.DrawString(":", fontHeading, Brushes.Black, BorderXLft + 95, YPos + 2 * iSpace)
                Call PrintField(GPID, Fields.VisitType, 1, dsPrintGatePassHdr(0).Item("VisitType").ToString, fontHeading, e, BorderXLft + 2, YPos + 2 * iSpace, BorderXLft + 100, YPos + 2 * iSpace, 0, 0, True, False, 0, 0)

                ' The rule sits at 155 + 45 = 200, and the next block starts at 203.
                e.Graphics.DrawLine(penRule, BorderXLft, YPos + 3 * iSpace, BorderXLft + PrintWidth, YPos + 3 * iSpace)

                YPos = YPos + 3 * iSpace + 3
                e.Graphics.DrawString(":", fontHeading, Brushes.Black, BorderXLft + 95, YPos)
                Call PrintField(GPID, Fields.Accompany, 1, dsPrintGatePassHdr(0).Item("PersonsAccompanying").ToString, fontHeading, e, BorderXLft + 2, YPos, BorderXLft + 100, YPos, 0, 0, True, False, 0, 0)

                e.Graphics.DrawString(":", fontHeading, Brushes.Black, BorderXLft + 95, YPos + 1 * iSpace)
                Dim sEmpName As String = ""
                ' EmpToMeet is read with ToString, so a null host gives an empty
                ' name.
                sEmpName = dsPrintGatePassHdr(0).Item("EmpToMeet").ToString
                ' Names longer than 17 characters are cut to their first 17. A name of exactly 17
                ' characters is printed whole.
                If sEmpName.Length > 17 Then
                    sEmpName = sEmpName.Substring(0, 17)
                End If
                Call PrintField(GPID, Fields.ToMeet, 1, sEmpName, fontBold, e, BorderXLft + 2, YPos + 1 * iSpace, BorderXLft + 100, YPos + 1 * iSpace, 0, 0, True, False, 0, 0)

                ' The Isnull in the query makes this value a string, never DBNull. When it is
                ' non-empty, " at location" is printed on the host's row starting at x 220.
                If dsPrintGatePassHdr(0).Item("MeetingLocation") <> "" Then
                    Call PrintField(GPID, Fields.MeetingLocation, 1, " at " & dsPrintGatePassHdr(0).Item("MeetingLocation"), fontHeading, e, BorderXLft + 2, YPos + 1 * iSpace, BorderXLft + 220, YPos + 1 * iSpace, 0, 0, True, False, 0, 0)
                End If

                e.Graphics.DrawString(":", fontHeading, Brushes.Black, BorderXLft + 95, YPos + 2 * iSpace)
                Call PrintField(GPID, Fields.Department, 1, dsPrintGatePassHdr(0).Item("Department"), fontHeading, e, BorderXLft + 2, YPos + 2 * iSpace, BorderXLft + 100, YPos + 2 * iSpace, 0, 0, True, False, 0, 0)

                e.Graphics.DrawString(":", fontHeading, Brushes.Black, BorderXLft + 95, YPos + 3 * iSpace)
                Call PrintField(GPID, Fields.Purpose, 1, dsPrintGatePassHdr(0).Item("Purpose").ToString, fontHeading, e, BorderXLft + 2, YPos + 3 * iSpace, BorderXLft + 100, YPos + 3 * iSpace, 0, 0, True, False, 0, 0)

                ' The rule sits at 203 + 60 = 263, and the material block starts at 266.
                e.Graphics.DrawLine(penRule, BorderXLft, YPos + 4 * iSpace, BorderXLft + PrintWidth, YPos + 4 * iSpace)

                YPos = YPos + 4 * iSpace + 3
                strLine = "Material with the visitor : " & dsPrintGatePassHdr(0).Item("MaterialWithVisitor").ToString
                ' The material line is given the full width less 4 and 50 pixels of height, so it
                ' can wrap onto the space above the remarks row.
                Call PrintField(GPID, Fields.Material, 4, strLine, fontHeading, e, BorderXLft + 2, YPos, BorderXLft + 2, YPos, PrintWidth - 4, 50, False, True, 0, 0)

                ' The remarks row sits at 266 + 30 - 5 = 291. Its colon and value are placed
                ' further right (119 and 125) than the other rows.
                e.Graphics.DrawString(":", fontHeading, Brushes.Black, BorderXLft + 119, YPos + 2 * iSpace - 5)
                Call PrintField(GPID, Fields.Remarks, 1, dsPrintGatePassHdr(0).Item("Remarks").ToString, fontHeading, e, BorderXLft + 2, YPos + 2 * iSpace - 5, BorderXLft + 125, YPos + 2 * iSpace - 5, 0, 0, True, False, 0, 0)

                ' The rule sits at 266 + 40 = 306, and the signature block starts at 311.
                e.Graphics.DrawLine(penRule, BorderXLft, YPos + iSpace + 25, BorderXLft + PrintWidth, YPos + iSpace + 25)

                YPos = YPos + iSpace + 30

                ' The three captions share one baseline at 311 + 15 - 7 = 319. The visitor caption
                ' is at the left, the host name is centred at x 170, and the security caption ends
                ' at x 335.
                Call PrintField(GPID, Fields.Visitorsign, 1, "(Visitor Sign.)", fontHeading, e, BorderXLft + 2, YPos + iSpace, BorderXLft + 2, YPos + iSpace - 7, 0, 0, False, False, 0, 0)
                e.Graphics.DrawString("(" & dsPrintGatePassHdr(0).Item("EmpToMeet") & ")", fontHeading, Brushes.Black, BorderXLft + PrintWidth / 2, YPos + iSpace - 7, p_style)
                e.Graphics.DrawString("(Security Sign.)", fontHeading, Brushes.Black, BorderXLft + PrintWidth - 5, YPos + iSpace - 7, r_style)
                ' If Designation is null, only the department is shown; otherwise the line reads
                ' "Designation , Department". It is drawn in the 7-point font at 329, under the
                ' host name.
                e.Graphics.DrawString(IIf(IsDBNull(dsPrintGatePassHdr(0).Item("Designation")), "", dsPrintGatePassHdr(0).Item("Designation") & " , ") & dsPrintGatePassHdr(0).Item("Department"), fontSmall, Brushes.Black, BorderXLft + PrintWidth / 2, YPos + iSpace + 3, p_style)

                ' The final rule sits at 311 + 30 = 341, and the barcode row starts at 346.
                e.Graphics.DrawLine(penRule, BorderXLft, YPos + 2 * iSpace, BorderXLft + PrintWidth, YPos + 2 * iSpace)

                YPos = YPos + 2 * iSpace + 5

                Dim strPrintidline As String = dsPrintGatePassHdr(0).Item("TranId").ToString
                ' The id is left-padded with zeros to six digits and framed with asterisks: TranId
                ' 4521 takes Mid("000000", 1, 2) = "00" and becomes "*004521*". Ids of six or more
                ' digits get no padding, because Math.Max clamps the count at 0.
                strPrintidline = "*" & Mid$("000000", 1, Math.Max(0, 6 - Len(strPrintidline))) & strPrintidline & "*"

                ' The second x is 0 + (340 / 2 - 70) = 100.
                Call PrintField(GPID, Fields.Barcode, 3, strPrintidline, fontSmall, e, BorderXLft + 2, YPos, BorderXLft + (PrintWidth / 2 - 70), YPos, 0, 0, False, True, 0, 0)

                ' The view is disposed only on this successful path.
                dsPrintGatePassHdr.Dispose()
            Else
                ' No rows means nothing is drawn. Instead, one positional row is inserted into
                ' tbl_ErrorLog: the server time, the current user, the requested id, fixed
                ' description texts, and the first address of the local host.
                clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime().ToString("MM/dd/yyyy hh:mm tt") & "'," & SMGLib.myUserId & "," & intRowid & ",'Printing the Gate Pass Header','Data Reader Has no Rows','PrintGatePass Procedure','Check code for printing the Header in gate pass','" & Dns.GetHostByName(Dns.GetHostName).AddressList(0).ToString & "')")
            End If

        Catch ex As Exception
            ' The user sees the message first, then it is logged. Single quotes in the message and
            ' the stack trace are doubled so they stay inside the SQL string literals.
            MsgBox(ex.Message, MsgBoxStyle.Critical, SMGLib.strGlbApplicationName)
            clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime().ToString("MM/dd/yyyy hh:mm tt") & "'," & SMGLib.myUserId & "," & intRowid & ",'Printing the Gate Pass Header','" & Replace(ex.Message, "'", "''") & "','PrintGatePass Procedure','" & Replace(ex.StackTrace, "'", "''") & "','" & Dns.GetHostByName(Dns.GetHostName).AddressList(0).ToString & "')")
        Finally
            fontHeading.Dispose()
            fontSmall.Dispose()
            fontBold.Dispose()
            penRule.Dispose()
        End Try
    End Sub
#End Region

End Class
