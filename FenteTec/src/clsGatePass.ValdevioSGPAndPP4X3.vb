Imports Microsoft.VisualBasic
Imports System
Imports System.Data
Imports System.Web
Imports System.Web.Security
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.WebControls.WebControl
Imports System.Web.UI.HtmlControls
Imports System.Data.SqlClient
Imports System.Net
Imports System.Math
Imports System.Data.OleDb
Imports System.IO
Imports System.Drawing.Printing
Imports System.Drawing.Drawing2D
Imports System.Drawing
Imports System.IO.StringReader
Imports System.IO.StreamReader
Imports System.IO.File


Partial Public Class clsGatePass

    Dim d As Int32
#Region "Print_Valdevio_SGP"
    ''' <summary>
    ''' Draws one vehicle pass page: two 350-wide panels side by side, with the same header and
    ''' mostly the same fields, plus a smaller box under the right panel for logo, name and barcode.
    ''' Company data comes from tbl_Parameters and transaction data from TBL_VehicleTransactionValue
    ''' for intRowid. GPID is passed through to every PrintField call. There is no Try block, so a
    ''' failed query, an unreadable logo or a null date raises an exception in the caller's print
    ''' handler.
    ''' </summary>
    Public Sub Print_Valdevio_SGP(ByVal intRowid As Integer, ByVal GPID As Integer, ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByRef PrintDoc As System.Drawing.Printing.PrintDocument)
        Dim Font As New System.Drawing.Font("Verdana", 10, FontStyle.Regular)
        Dim dvTemp As New DataView
        ' The left panel frame spans x 25 to 375 and the right one x 440 to 790, both from y 25 to
        ' 415. The lines after these close the lower box at x 440 to 790, y 440 to 540.
        e.Graphics.DrawLine(New System.Drawing.Pen(Drawing.Color.Black), 25, 25, 375, 25)
        e.Graphics.DrawLine(New System.Drawing.Pen(Drawing.Color.Black), 25, 415, 375, 415)
        e.Graphics.DrawLine(New System.Drawing.Pen(Drawing.Color.Black), 440, 25, 790, 25)
        e.Graphics.DrawLine(New System.Drawing.Pen(Drawing.Color.Black), 440, 415, 790, 415)
        e.Graphics.DrawLine(New System.Drawing.Pen(Drawing.Color.Black), 25, 25, 25, 415)
        e.Graphics.DrawLine(New System.Drawing.Pen(Drawing.Color.Black), 375, 25, 375, 415)
        e.Graphics.DrawLine(New System.Drawing.Pen(Drawing.Color.Black), 440, 25, 440, 415)
        e.Graphics.DrawLine(New System.Drawing.Pen(Drawing.Color.Black), 790, 25, 790, 415)
        e.Graphics.DrawLine(New System.Drawing.Pen(Drawing.Color.Black), 440, 440, 790, 440)
        e.Graphics.DrawLine(New System.Drawing.Pen(Drawing.Color.Black), 440, 540, 790, 540)
        e.Graphics.DrawLine(New System.Drawing.Pen(Drawing.Color.Black), 440, 440, 440, 540)
        e.Graphics.DrawLine(New System.Drawing.Pen(Drawing.Color.Black), 790, 440, 790, 540)
        ' Rules at y 125, 225 and 325 split each panel into the header, the upper fields, the
        ' lower fields and the barcode strip. The rules at 150 to 200 then give the upper fields
        ' 25-unit rows.
        e.Graphics.DrawLine(New System.Drawing.Pen(Drawing.Color.Black), 25, 125, 375, 125)
        e.Graphics.DrawLine(New System.Drawing.Pen(Drawing.Color.Black), 25, 225, 375, 225)
        e.Graphics.DrawLine(New System.Drawing.Pen(Drawing.Color.Black), 25, 325, 375, 325)
        e.Graphics.DrawLine(New System.Drawing.Pen(Drawing.Color.Black), 440, 125, 790, 125)
        e.Graphics.DrawLine(New System.Drawing.Pen(Drawing.Color.Black), 440, 225, 790, 225)
        e.Graphics.DrawLine(New System.Drawing.Pen(Drawing.Color.Black), 440, 325, 790, 325)
        e.Graphics.DrawLine(New System.Drawing.Pen(Drawing.Color.Black), 25, 150, 375, 150)
        e.Graphics.DrawLine(New System.Drawing.Pen(Drawing.Color.Black), 25, 175, 375, 175)
        e.Graphics.DrawLine(New System.Drawing.Pen(Drawing.Color.Black), 25, 200, 375, 200)
        ' Left-panel rows 250 to 300 stop at x 260, so the strip from 260 to 375 stays open for
        ' the photo drawn at x 275, y 230.
        e.Graphics.DrawLine(New System.Drawing.Pen(Drawing.Color.Black), 25, 250, 260, 250)
        e.Graphics.DrawLine(New System.Drawing.Pen(Drawing.Color.Black), 25, 275, 260, 275)
        e.Graphics.DrawLine(New System.Drawing.Pen(Drawing.Color.Black), 25, 300, 260, 300)
        e.Graphics.DrawLine(New System.Drawing.Pen(Drawing.Color.Black), 440, 150, 790, 150)
        e.Graphics.DrawLine(New System.Drawing.Pen(Drawing.Color.Black), 440, 175, 790, 175)
        e.Graphics.DrawLine(New System.Drawing.Pen(Drawing.Color.Black), 440, 200, 790, 200)
        e.Graphics.DrawLine(New System.Drawing.Pen(Drawing.Color.Black), 440, 250, 790, 250)
        e.Graphics.DrawLine(New System.Drawing.Pen(Drawing.Color.Black), 440, 275, 790, 275)
        e.Graphics.DrawLine(New System.Drawing.Pen(Drawing.Color.Black), 440, 300, 790, 300)
        ' Only the right panel has a rule at y 100, which holds its extra WeighBridgeNo row one
        ' row above the left panel's first field.
        e.Graphics.DrawLine(New System.Drawing.Pen(Drawing.Color.Black), 440, 100, 790, 100)
        ' The column dividers at x 160 and x 575 line up with the 165 and 580 values passed to
        ' PrintField for each row.
        e.Graphics.DrawLine(New System.Drawing.Pen(Drawing.Color.Black), 160, 125, 160, 325)
        e.Graphics.DrawLine(New System.Drawing.Pen(Drawing.Color.Black), 260, 225, 260, 325)
        e.Graphics.DrawLine(New System.Drawing.Pen(Drawing.Color.Black), 575, 100, 575, 325)

        ' Only the first tbl_Parameters row is read. If the table is empty, no header is drawn but
        ' the fields are still printed.
        Dim dr As SqlDataReader = clsFuncObj.GetDataReader("Select PR.CompanyName,PR.CompanyLogo,PR.CompanyAddress from tbl_Parameters PR")
        If dr.HasRows Then
            dr.Read()

            ' A null CompanyLogo skips only the images, and the name and address still print. One
            ' byte stream feeds all three logo copies: the left header, the right header and the
            ' lower box.
            If Not IsDBNull(dr("CompanyLogo")) Then
                Dim LogoBytes As Byte() = CType(dr("CompanyLogo"), Byte())
                Dim LogoMetaStream As New System.IO.MemoryStream(LogoBytes)
                Using LogoImage As System.Drawing.Image = System.Drawing.Image.FromStream(LogoMetaStream)
                    e.Graphics.DrawImage(LogoImage, 30, 30, 80, 65)
                    e.Graphics.DrawImage(LogoImage, 445, 30, 80, 65)
                    e.Graphics.DrawImage(LogoImage, 450, 455, 80, 65)
                End Using
            End If

            ' The name and address print at the same height in both panels, to the right of each
            ' logo (x 128 and 540).
            e.Graphics.DrawString(dr("CompanyName").ToString, New System.Drawing.Font("Verdana", 14, FontStyle.Bold), Brushes.Black, 128, 60)
            e.Graphics.DrawString(dr("CompanyAddress").ToString, Font, Brushes.Black, 130, 80)

            e.Graphics.DrawString(dr("CompanyName").ToString, New System.Drawing.Font("Verdana", 14, FontStyle.Bold), Brushes.Black, 540, 60)
            e.Graphics.DrawString(dr("CompanyAddress").ToString, Font, Brushes.Black, 541, 80)
            e.Graphics.DrawString(dr("CompanyName").ToString, New System.Drawing.Font("Vardana", 12, FontStyle.Bold), Brushes.Black, 565, 445)

        End If
        dr.Close()
        dr = Nothing
        ' intRowid is an Integer, so only a number is joined into the SQL text. Only row 0 is
        ' printed, and an empty result leaves the frames and header with no fields.
        dvTemp = clsFuncObj.GetDataset("Select TranID,DriverName,CleanerName, PartyName,MaterialDescription,EntryDate, EntryTime,DCNo,DCDate,WeighBridgeNo, VehicleRegNo,OffLoadingPointNo From TBL_VehicleTransactionValue Where TranID = " & intRowid).Tables(0).DefaultView
        With dvTemp
            If .Table.Rows.Count > 0 Then
                ' Each value is 5 units below its rule. Driver, cleaner, party and material sit at
                ' y 130 to 205, and entry date, entry time, DC number and DC date at 230 to 305.
                PrintField(GPID, Fields.DriverName, 1, dvTemp.Item(0).Item("DriverName").ToString, Font, e, 25, 130, 165, 130, 0, 0, True, True, 0, 0)

                PrintField(GPID, Fields.CleanerName, 1, dvTemp.Item(0).Item("CleanerName").ToString, Font, e, 25, 155, 165, 155, 0, 0, True, True, 0, 0)

                PrintField(GPID, Fields.PartyName, 1, dvTemp.Item(0).Item("PartyName").ToString, Font, e, 25, 180, 165, 180, 0, 0, True, True, 0, 0)

                PrintField(GPID, Fields.Material, 1, dvTemp.Item(0).Item("MaterialDescription").ToString, Font, e, 25, 205, 165, 205, 0, 0, True, True, 0, 0)
                ' The photo comes from a fixed local file, not the database, and is skipped with
                ' no error if the file is absent.
                If File.Exists("C:\samplephoto.jpg") Then
                    Dim bm As New Bitmap("C:\samplephoto.jpg")
                    PrintField(GPID, 19, 2, bm, Font, e, 0, 0, 275, 230, 90, 90, True, True, 0, 0)
                    bm.Dispose()
                End If

                ' CDate throws on a null EntryDate or DCDate, and that stops the whole page. The
                ' dd-MM-yyyy format puts the day first, with dashes.
                PrintField(GPID, Fields.EntryDate, 1, Format(CDate(dvTemp.Item(0).Item("EntryDate")), "dd-MM-yyyy"), Font, e, 25, 230, 165, 230, 0, 0, True, True, 0, 0)

                PrintField(GPID, Fields.EntryTime, 1, dvTemp.Item(0).Item("EntryTime").ToString, Font, e, 25, 255, 165, 255, 0, 0, True, True, 0, 0)

                PrintField(GPID, Fields.DCNo, 1, dvTemp.Item(0).Item("DCNo").ToString, Font, e, 25, 280, 165, 280, 0, 0, True, True, 0, 0)

                PrintField(GPID, Fields.DCDate, 1, Format(CDate(dvTemp.Item(0).Item("DCDate")), "dd-MM-yyyy"), Font, e, 25, 305, 165, 305, 0, 0, True, True, 0, 0)

                ' The right panel starts with WeighBridgeNo, VehicleRegNo and OffLoadingPointNo at
                ' y 105 to 155. It then repeats party, material, entry and DC values at the left
                ' panel's heights, but leaves out driver and cleaner.
                PrintField(GPID, Fields.WtBridgeNo, 1, dvTemp.Item(0).Item("WeighBridgeNo").ToString, Font, e, 440, 105, 580, 105, 0, 0, True, True, 0, 0)

                PrintField(GPID, Fields.VehicleRegNo, 1, dvTemp.Item(0).Item("VehicleRegNo").ToString, Font, e, 440, 130, 580, 130, 0, 0, True, True, 0, 0)

                PrintField(GPID, Fields.OffLoadingPoint, 1, dvTemp.Item(0).Item("OffLoadingPointNo").ToString, Font, e, 440, 155, 580, 155, 0, 0, True, True, 0, 0)

                PrintField(GPID, Fields.PartyName, 1, dvTemp.Item(0).Item("PartyName").ToString, Font, e, 440, 180, 580, 180, 0, 0, True, True, 0, 0)

                PrintField(GPID, Fields.Material, 1, dvTemp.Item(0).Item("MaterialDescription").ToString, Font, e, 440, 205, 580, 205, 0, 0, True, True, 0, 0)

                PrintField(GPID, Fields.EntryDate, 1, Format(CDate(dvTemp.Item(0).Item("EntryDate")), "dd-MM-yyyy"), Font, e, 440, 230, 580, 230, 0, 0, True, True, 0, 0)

                PrintField(GPID, Fields.EntryTime, 1, dvTemp.Item(0).Item("EntryTime").ToString, Font, e, 440, 255, 580, 255, 0, 0, True, True, 0, 0)

                PrintField(GPID, Fields.DCNo, 1, dvTemp.Item(0).Item("DCNo").ToString, Font, e, 440, 280, 580, 280, 0, 0, True, True, 0, 0)

                PrintField(GPID, Fields.DCDate, 1, Format(CDate(dvTemp.Item(0).Item("DCDate")), "dd-MM-yyyy"), Font, e, 440, 305, 580, 305, 0, 0, True, True, 0, 0)

                ' Unlike the other calls, this one passes False as its first flag. Its value joins
                ' the dd-MM-yyyy entry date and the raw EntryTime text with a space.
                PrintField(GPID, 18, 1, Format(CDate(dvTemp.Item(0).Item("EntryDate")), "dd-MM-yyyy") & " " & dvTemp.Item(0).Item("EntryTime"), Font, e, 465, 280, 555, 465, 0, 0, False, True, 0, 0)
                ' Barcodes print only when SMGLib.blnBarcodeVersion is True. Each panel and the
                ' lower box get two calls with the same text: one passes 3 and one passes 1,
                ' placed 40 units apart vertically.
                If SMGLib.blnBarcodeVersion = True Then
                    Dim strTranNoBarcode As String
                    strTranNoBarcode = Convert.ToString(dvTemp.Item(0).Item("TranID"))
                    ' TranID is zero-padded to six digits and wrapped in asterisks. For example,
                    ' 42 is padded with four zeros and gives *000042*. An id of six or more
                    ' digits gets no padding.
                    strTranNoBarcode = "*" + strTranNoBarcode.PadLeft(6, "0"c) + "*"
                    PrintField(GPID, Fields.Barcode, 3, strTranNoBarcode, Font, e, 80, 350, 80, 350, 0, 0, False, True, 0, 0)
                    PrintField(GPID, 22, 1, strTranNoBarcode, Font, e, 150, 390, 150, 390, 0, 0, False, True, 0, 0)
                    PrintField(GPID, Fields.Barcode, 3, strTranNoBarcode, Font, e, 495, 350, 495, 350, 0, 0, False, True, 0, 0)
                    PrintField(GPID, 22, 1, strTranNoBarcode, Font, e, 565, 390, 565, 390, 0, 0, False, True, 0, 0)
                    PrintField(GPID, Fields.Barcode, 3, strTranNoBarcode, Font, e, 530, 480, 530, 480, 0, 0, False, True, 0, 0)
                    PrintField(GPID, 22, 1, strTranNoBarcode, Font, e, 610, 520, 610, 520, 0, 0, False, True, 0, 0)
                End If

            End If
            .Dispose()
        End With
    End Sub

#End Region

#Region "GPTYPE2"
    ''' <summary>
    ''' Draws a visitor pass inside a 400 by 270 frame at (50, 50). It holds a header with logo,
    ''' name, address and a Visitor Pass caption, visitor and host rows with the photo at the right,
    ''' a signature row and fixed instructions. n1_m is a running y position that each section moves
    ''' down for the next.
    ''' </summary>
    Private Sub PrintGPPP4X3(ByVal intRowid As Integer, ByVal GPID As Integer, ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByRef PrintDoc As System.Drawing.Printing.PrintDocument)
        Dim strMaterial As String = ""
        Dim font As New Font("Arial", 8, FontStyle.Regular)
        ' Every later position is an offset from x and y, so changing these two values moves the
        ' whole pass.
        Dim x As Integer = 50   ' x telvonex Start point of rectangle 0,0 will be left top of paper
        Dim y As Integer = 50   'y telvonex
        Dim w As Integer = 400  'Width of Rectangle
        Dim h As Integer = 270  'Height Width of Rectangle
        Dim IntRowHeight As Integer = 15 'Height of one row
        Dim n1_m As Integer = 50
        Dim ts As String     'general purpose variable
        Dim dv As DataView = New DataView
        e.Graphics.DrawRectangle(New Pen(Brushes.Black), x, y, w, h)
        ' Near line alignment with Center alignment centres each header text across its rectangle
        ' and keeps it at the top.
        Dim centerstringstyle As StringFormat
        centerstringstyle = New StringFormat
        centerstringstyle.LineAlignment = StringAlignment.Near
        centerstringstyle.Alignment = StringAlignment.Center
        Dim ab As String
        ab = ""

        Try


            ' FROM tbl_Parameters, tbl_Transaction is a cross join, so every result row carries
            ' the company columns. The left joins keep the transaction row even when a lookup
            ' finds nothing, and those columns are then null. Several tbl_Transactionsub rows
            ' yield several result rows, and only the first is printed.
            ab = "Select PR.CompanyLogo,PR.CompanyName,PR.CompanyAddress,TR.PersonsAccompanying,TR.TranId,TR.TokenNo,TR.VisitDate,TR.InTime,TR.VisitTime," & vbLf &
                "VM.VisitorPhoto,VM.VisitorName,VM.VisitorPhone,EX.ExtCompanyName as Organization,AD.ExtCompanyAddress as Address,Ad.ExtCompanyCity, " & vbLf &
                "AD.ExtCompanyPhone, TR.ExpectedDuration,TR.Purpose,TS.VehicleDetails,CT.CategoryName as VisitType,TS.MaterialWithVisitor,PR.Instructions, " & vbLf &
                "US.EmpFullName as EmpToMeet,DT.CategoryName as Department " & vbLf &
                "From tbl_Parameters PR,tbl_Transaction TR  left join tbl_categories CT on TR.VisitTypeID = CT.CategoryId and CT.CategoryType = 'Visit Type' " & vbLf &
                "left join tbl_VisitorMaster VM on TR.VisitorId=VM.VisitorId " & vbLf &
                "left join tbl_ExternalCompany EX on EX.ExtCompanyId = TR.VisitorCompanyId " & vbLf &
                "left join tbl_CompanyAddresses AD on AD.ExtCompanyId  = TR.VisitorCompanyId and TR.VisitorCompanyAddressId = AD.AddressId " & vbLf &
                "left join tbl_Transactionsub TS on TR.TranId = TS.TranId " & vbLf &
                "Left join tbl_Users US on TR.MainEmpToMeetId = US.UserId " & vbLf &
                "left join tbl_Categories DT on DT.CategoryId = Us.DepartmentID " & vbLf &
                "where TR.TranId=" & intRowid

            dv = clsFuncObj.GetDataset(ab).Tables(0).DefaultView

            If dv.Table.Rows.Count > 0 Then

                If Not IsDBNull(dv(0)("CompanyLogo")) Then
                    Dim LogoBytes As Byte() = CType(dv(0)("CompanyLogo"), Byte())
                    Dim LogoMetaStream As New System.IO.MemoryStream(LogoBytes)

                    Using imgLogo As System.Drawing.Image = System.Drawing.Image.FromStream(LogoMetaStream)
                        e.Graphics.DrawImage(imgLogo, x + 2, y + 2, 50, 50)
                    End Using

                End If

                ' The name and address are centred in a band w - 108 = 292 wide starting at x +
                ' 54. This clears the 50-wide logo and the caption placed at x + w - 56.
                e.Graphics.DrawString(dv(0)("CompanyName").ToString, New Font("Arial", 10, FontStyle.Bold), Brushes.Black, New RectangleF(x + 54, y + 5, w - 108, 15), centerstringstyle)
                e.Graphics.DrawString(dv(0)("CompanyAddress").ToString, font, Brushes.Black, New RectangleF(x + 54, y + IntRowHeight + 5, w - 108, 15), centerstringstyle)

                e.Graphics.DrawString("Visitor Pass", New Font("Arial", 10, FontStyle.Bold), Brushes.Black, New RectangleF(x + w - 56, y + 5, 50, 50), centerstringstyle)

                ' The header takes 54 units, and the body cursor starts 2 below it: 106 with these
                ' values.
                e.Graphics.DrawLine(New System.Drawing.Pen(Brushes.Black), x, y + 54, x + w, y + 54)

                n1_m = y + 54 + 2
                PrintField(GPID, 4, 1, dv(0)("VisitorName").ToString + " / " + dv(0)("VisitorPhone").ToString, font, e, x + 2, n1_m, x + 100, n1_m, 0, 0, True, False, 0, 0)

                PrintField(GPID, Fields.Organization, 1, dv(0)("Organization").ToString, font, e, x + 2, n1_m + 1 * IntRowHeight, x + 100, n1_m + 1 * IntRowHeight, 0, 0, True, False, 0, 0)

                ' This rule stops 110 short of the right edge, leaving room for the 100-wide photo
                ' at x + w - 105.
                e.Graphics.DrawLine(New System.Drawing.Pen(Brushes.Black), x, n1_m + 2 * IntRowHeight, x + w - 110, n1_m + 2 * IntRowHeight)

                ' With these values, the host rows fall at y 138, 153, 168, 183 and 198.
                n1_m = n1_m + 2 * IntRowHeight + 2
                ' EmpToMeet is passed through ToString, so a missing host prints an empty name.
                ' Department is passed without ToString.
                PrintField(GPID, Fields.ToMeet, 1, dv(0)("EmpToMeet").ToString, font, e, x + 2, n1_m, x + 100, n1_m, 0, 0, True, False, 0, 0)
                PrintField(GPID, Fields.Purpose, 1, dv(0)("Purpose").ToString, font, e, x + 2, n1_m + 1 * IntRowHeight, x + 100, n1_m + 1 * IntRowHeight, 0, 0, True, False, 0, 0)
                strMaterial = dv(0)("MaterialWithVisitor").ToString()
                PrintField(GPID, Fields.Material, 1, strMaterial, font, e, x + 2, n1_m + 2 * IntRowHeight, x + 100, n1_m + 2 * IntRowHeight, 0, 0, True, False, 0, 0)
                PrintField(GPID, Fields.Department, 1, dv(0)("Department"), font, e, x + 2, n1_m + 3 * IntRowHeight, x + 100, n1_m + 3 * IntRowHeight, 0, 0, True, False, 0, 0)
                PrintField(GPID, Fields.IssueDate, 1, Format(CDate(dv(0)("VisitDate")), "dd/MM/yyyy"), font, e, x + 2, n1_m + 4 * IntRowHeight, x + 100, n1_m + 4 * IntRowHeight, 0, 0, True, False, 0, 0)
                ' VisitDate and VisitTime are joined as text and parsed, then printed on a 12-hour
                ' clock with AM/PM, such as 02:30 PM. The time shares the date's row, 170 units
                ' in.
                PrintField(GPID, Fields.TimeIn, 1, Format(CDate(dv(0)("VisitDate") & " " & dv(0)("VisitTime")), "hh:mm tt"), font, e, x + 170, n1_m + 4 * IntRowHeight, x + 210, n1_m + 4 * IntRowHeight, 0, 0, True, False, 0, 0)
                ' A null photo only leaves out the image. The stream is closed after PrintField
                ' has used it.
                If Not IsDBNull(dv(0)("VisitorPhoto")) Then
                    Dim VisitorPhotoBytes As Byte() = CType(dv(0)("VisitorPhoto"), Byte())
                    Dim VisitorPhotoMetaStream As New System.IO.MemoryStream(VisitorPhotoBytes)
                    Using imgPhoto As System.Drawing.Image = System.Drawing.Image.FromStream(VisitorPhotoMetaStream)
                        PrintField(GPID, Fields.VisitorPhoto, 2, imgPhoto, font, e, x, n1_m + 5 * IntRowHeight, x + w - 105, y + 58, 100, 100, False, True, 0, 0)
                    End Using
                    VisitorPhotoMetaStream.Close()
                End If

                ' The body ends at n1_m + 5 rows, which is 213 here, and the cursor then moves to
                ' 218.
                e.Graphics.DrawLine(New System.Drawing.Pen(Brushes.Black), x, n1_m + 5 * IntRowHeight, x + w, n1_m + 5 * IntRowHeight)

                n1_m = n1_m + 5 * IntRowHeight + 5
                dv.Dispose()
            Else
                ' With no row, the log records server time, user id, intRowid, fixed text and the
                ' host's first IP address. Execution then continues to the footer with n1_m still
                ' at 50.
                clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime.ToString("MM/dd/yyyy hh:mm tt") & "'," & _
                                      SMGLib.myUserId & "," & intRowid & ",'Printing the Gate Pass Header','Data Reader Has no Rows','PrintGatePass Procedure','Check code for printing the Header in gate pass','" & Dns.GetHostByName(Dns.GetHostName).AddressList(0).ToString & "')")
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, SMGLib.strGlbApplicationName)
            ' Quotes in the message and stack trace are doubled so they fit inside the SQL
            ' literals. Exit Sub then skips the footer.
            clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime.ToString("MM/dd/yyyy hh:mm tt") & "'," & _
                               SMGLib.myUserId & "," & intRowid & ",'Printing the Gate Pass Header','" & ex.Message.Replace("'", "''") & "','PrintGatePass Procedure','" & ex.StackTrace.Replace("'", "''") & "','" & Dns.GetHostByName(Dns.GetHostName).AddressList(0).ToString & "')")
            Exit Sub
        End Try

        ' The captions sit 10 below the cursor, at y 228. SECURITY is at x 52, EMPLOYEE at (x + w)
        ' / 2 - 15 = 210, and VISITOR at x + w - 50 = 400.
        PrintField(GPID, 15, 1, "SECURITY", font, e, x + 2, n1_m + 10, x + 2, n1_m + 10, 0, 0, False, True, 0, 0)
        PrintField(GPID, 15, 1, "EMPLOYEE", font, e, x + 2, n1_m + 10, (((x + w) / 2) - 15), n1_m + 10, 0, 0, False, True, 0, 0)
        PrintField(GPID, 15, 1, "VISITOR", font, e, x + 2, n1_m + 10, x + w - 50, n1_m + 10, 0, 0, False, True, 0, 0)
        e.Graphics.DrawLine(New System.Drawing.Pen(Brushes.Black), x, n1_m + IntRowHeight + 10, x + w, n1_m + IntRowHeight + 10)
        ' The cursor moves below the signature rule to 245, where the instructions begin.
        n1_m = n1_m + IntRowHeight + 10 + 2

        ' The four Chr(13) characters split the instruction text into five pieces.
        ts = "1. Photography and smoking is strictly prohibited in the factory. 2. Token issued should be displayed on the shirt, preserved" & Chr(13) & "carefully and deposited while leaving factory premises. 3. Visitors should not carry with them any combustible articles or lighter," & Chr(13) & "" & _
            "matchbox, bidi,cigarette, radio transistor,camera or weapons inside factory premises. Failure to do so will be their responsibility" & Chr(13) & "and their non-registered articles will be retained for verification. 4. This visitor pass must be deposited at the gate before leaving the" & Chr(13) & "factory. 5. Visitors should only visit the place/person mentioned in the pass."

        ' The instructions are drawn in 7-point Arial, with w - 2 = 398 and 100 passed as the last
        ' two size values.
        PrintField(GPID, Fields.Instruct, 4, ts, New Font("Arial", 7, FontStyle.Regular), e, x + 2, n1_m, x + 2, n1_m + IntRowHeight, w - 2, 100, True, False, 0, 0)


    End Sub
#End Region


End Class
