Imports System.Data.SqlClient
Imports System.Drawing.Printing

Partial Public Class clsGatePass

    ''' <summary>
    ''' Query helper: PrintVehiclePass and PrintGatePass take readers from it, and PrintGPStandard1
    ''' takes its datasets from it.
    ''' </summary>
    Dim clsFuncObj As New clsFunctions 'Defining Class Object
    ''' <summary>
    ''' Runs statements that return no rows. Here that is only the tbl_ErrorLog inserts, which
    ''' record an empty result or a caught exception for each section of the pass.
    ''' </summary>
    Dim clsProcObj As New clsProcedures
    Dim bcFont As Font
    ''' <summary>
    ''' True while a layout draws on the page bitmap of PrintedThroughBitmap.
    ''' </summary>
    Dim blnOnBitmap As Boolean

    ''' <summary>
    ''' Red, green and blue components (each 0–255) of a colour. Equal values of 245 give a very
    ''' light grey.
    ''' </summary>
    Dim mColorRed As Integer = 245
    Dim mColorGreen As Integer = 245
    Dim mColorBlue As Integer = 245
    ''' <summary>
    ''' Red, green and blue components (each 0–255) of a font brush colour.
    ''' </summary>
    Dim mFontBrushRed As Integer = 102
    Dim mFontBrushGreen As Integer = 51
    Dim mFontBrushBlue As Integer = 0
    Dim mBrushForFont As SolidBrush
    Dim mNameLine As String = ""
    Dim mRankLine As String = ""
    Dim mDistrictLine As String = ""
    Dim mBloodGroupLine As String = ""
    Dim mMobileLine As String = ""

    ''' <summary>
    ''' Draws the vehicle pass on the page in e. It asks tbl_Parameters for the configured
    ''' VehiclePassFormat, then hands the row id, e and PrintDoc to the matching layout routine.
    ''' Only format IDs 1, 2 and 3 have a layout here. Any other ID, or no matching row, leaves
    ''' mPrintFormatID at 0 and the page is left blank.
    ''' </summary>
    Public Sub PrintVehiclePass(ByVal intRowid As Integer, ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByRef PrintDoc As PrintDocument)

        Dim mdr As SqlDataReader
        Dim mPrintFormatID As Integer
        Dim docPass As PrintDocument = PrintDoc
        If PrintedThroughBitmap(e, Sub(ePage) PrintVehiclePass(intRowid, ePage, docPass)) Then Exit Sub
        Try
            'Find the Format of the Vehicle Pass

            PrintFormat = ""
            ' PrintFormat is cleared on the line above, so this lookup runs on every call and the
            ' format is re-read for each page printed.
            If PrintFormat = "" Then
                ' The subquery yields the gate pass ID stored as VehiclePassFormat in
                ' tbl_Parameters. If that table held several rows, only the first matching format
                ' would be used, because only one Read is done.
                mdr = clsFuncObj.GetDataReader("Select * FROM TBL_GatePass Where GatepassID In (Select VehiclePassFormat from TBL_parameters)")
                If mdr.Read = True Then
                    PrintFormat = Trim(mdr("GatePassName"))
                    mPrintFormatID = Val(mdr("GatePassID"))
                End If
                mdr.Close()
            End If
            ' Each branch passes mPrintFormatID on as GPID, so the layout routine knows which
            ' format's field settings to print with.
            If mPrintFormatID = 1 Then
                Print_standard_GP(intRowid, mPrintFormatID, e, PrintDoc)
            ElseIf mPrintFormatID = 2 Then
                Print_Callalor_SGP(intRowid, mPrintFormatID, e, PrintDoc)
            ElseIf mPrintFormatID = 3 Then
                Print_Valdevio_SGP(intRowid, mPrintFormatID, e, PrintDoc)
            End If

        Catch ex As Exception
            ' Failures here only show a message box and write nothing to tbl_ErrorLog, unlike the
            ' errors inside the layout routines.
            MsgBox(ex.Message, MsgBoxStyle.Critical, strGlbApplicationName)
        End Try
    End Sub

    ''' <summary>
    ''' Same lookup-and-dispatch as PrintVehiclePass, but it reads VisitorPassFormat and supports
    ''' many more layouts. The IDs are not contiguous (9, 10, 12, 14 and others are absent). An
    ''' unlisted ID, or a parameters value with no tbl_GatePass row, falls through every branch and
    ''' prints nothing without any message.
    ''' </summary>
    Public Sub PrintGatePass(ByVal intRowid As Integer, ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByRef PrintDoc As PrintDocument)
        Dim mdr As SqlDataReader
        Dim mPrintFormatID As Integer
        Dim docPass As PrintDocument = PrintDoc
        If PrintedThroughBitmap(e, Sub(ePage) PrintGatePass(intRowid, ePage, docPass)) Then Exit Sub
        Try
            'Print the Visitor Card
            'Find the Format of the Gate Pass
            PrintFormat = ""
            If PrintFormat = "" Then
                ' Only the first row is read; GatePassID decides the layout and GatePassName is
                ' kept in PrintFormat.
                mdr = clsFuncObj.GetDataReader("Select * FROM TBL_GatePass Where GatepassID In (Select VisitorPassFormat from TBL_parameters)")
                If mdr.Read = True Then
                    PrintFormat = Trim(mdr("GatePassName"))
                    mPrintFormatID = Val(mdr("GatePassID"))
                End If
                mdr.Close()
            End If
            If mPrintFormatID = 1 Then
                Print_standard_GP(intRowid, mPrintFormatID, e, PrintDoc)
            ElseIf mPrintFormatID = 2 Then
                Print_Callalor_SGP(intRowid, mPrintFormatID, e, PrintDoc)
            ElseIf mPrintFormatID = 3 Then
                Print_Valdevio_SGP(intRowid, mPrintFormatID, e, PrintDoc)
            ElseIf mPrintFormatID = 4 Then
                PrintGPPP4X3(intRowid, mPrintFormatID, e, PrintDoc)

            ElseIf mPrintFormatID = 5 Then
                PrintGPVCardSmall(intRowid, mPrintFormatID, e, PrintDoc)

            ElseIf mPrintFormatID = 6 Then
                PrintGPCreditCard(intRowid, mPrintFormatID, e, PrintDoc)
            ElseIf mPrintFormatID = 7 Then
                PrintGPPLN37X40(intRowid, mPrintFormatID, e, PrintDoc)
            ElseIf mPrintFormatID = 8 Then
                PrintShortGPPelnerex(intRowid, mPrintFormatID, e, PrintDoc)
            ElseIf mPrintFormatID = 11 Then
                PrintGPPLN37X40DRABELIA(intRowid, mPrintFormatID, e, PrintDoc)
            ElseIf mPrintFormatID = 13 Then
                PrintGPPLN37X40DRABELIAWithLogo(intRowid, mPrintFormatID, e, PrintDoc)
            ElseIf mPrintFormatID = 15 Then
                PrintGPCallalorBlank(intRowid, mPrintFormatID, e, PrintDoc)
            ElseIf mPrintFormatID = 16 Then
                PrintShortGPPelnerexBlank(intRowid, mPrintFormatID, e, PrintDoc)
            ElseIf mPrintFormatID = 17 Then
                PrintShortGPPelnerex_A6_Blank(intRowid, mPrintFormatID, e, PrintDoc)
            ElseIf mPrintFormatID = 18 Then
                PrintShortGPPelnerex_A6_Pre(intRowid, mPrintFormatID, e, PrintDoc)
            ElseIf mPrintFormatID = 19 Then
                PrintGPPLN37X40NMDCKD(intRowid, mPrintFormatID, e, PrintDoc)
            ElseIf mPrintFormatID = 20 Then
                PrintGPPLN37X40NMDCWithLogoKD(intRowid, mPrintFormatID, e, PrintDoc)
            ElseIf mPrintFormatID = 22 Then
                Print_OBRADOR_GP_PLN37X40(intRowid, mPrintFormatID, e, PrintDoc)
            ElseIf mPrintFormatID = 25 Then
                Print_QUAVILOR_GP_PLN37X40(intRowid, mPrintFormatID, e, PrintDoc)
            ElseIf mPrintFormatID = 27 Then
                Print_QUAVILOR_New_GP_PLN_7X40(intRowid, mPrintFormatID, e, PrintDoc)
            ElseIf mPrintFormatID = 28 Then
                Print_IXVITOR_GP_PLN_A6(intRowid, mPrintFormatID, e, PrintDoc)
            ElseIf mPrintFormatID = 31 Then
                Print_Sollalia_GP_PLN_7X40(intRowid, mPrintFormatID, e, PrintDoc)
            ElseIf mPrintFormatID = 33 Then
                Print_Sterling_GP_PLN_7X40(intRowid, mPrintFormatID, e, PrintDoc)
            ElseIf mPrintFormatID = 34 Then
                PrintNMDCCISF37X40(intRowid, mPrintFormatID, e, PrintDoc)
            ElseIf mPrintFormatID = 35 Then
                Print_General_New_GP_PLN_7X40(intRowid, mPrintFormatID, e, PrintDoc)
            ElseIf mPrintFormatID = 36 Then
                PrintNMDCCISF37X40DRABELIAWithLogo(intRowid, mPrintFormatID, e, PrintDoc)
            ElseIf mPrintFormatID = 37 Then
                Print_General_Pelbetra_7X40(intRowid, mPrintFormatID, e, PrintDoc)
            ElseIf mPrintFormatID = 38 Then
                Print_General_Simplex_7X40(intRowid, mPrintFormatID, e, PrintDoc)
            ElseIf mPrintFormatID = 40 Then
                Print_Raldafen_Alkali_7X40(intRowid, mPrintFormatID, e, PrintDoc)
            ElseIf mPrintFormatID = 42 Then
                Print_EI1_MGR_3X2inch(intRowid, mPrintFormatID, e, PrintDoc)
            ElseIf mPrintFormatID = 44 Then
                Print_EI1_MGR_3X2inch_NEw(intRowid, mPrintFormatID, e, PrintDoc)
            ElseIf mPrintFormatID = 45 Then
                Print_General_JALVONO_7X4(intRowid, mPrintFormatID, e, PrintDoc)
            ElseIf mPrintFormatID = 47 Then
                Print_General_VALTEZA_7X4(intRowid, mPrintFormatID, e, PrintDoc)
            ElseIf mPrintFormatID = 49 Then
                Print_General_Excel_Crop_7X4(intRowid, mPrintFormatID, e, PrintDoc)
            ElseIf mPrintFormatID = 50 Then
                Print_VP_JalbeVik(intRowid, mPrintFormatID, e, PrintDoc)
            End If

        Catch ex As Exception
            ' A failure in the format lookup or in the chosen layout routine ends here as a
            ' message box, so the print page event still completes.
            MsgBox(ex.Message, MsgBoxStyle.Critical, strGlbApplicationName)
        End Try
    End Sub


    ''' <summary>
    ''' Under Mono the printer's graphics (libgdiplus) place text in points while lines and clipping
    ''' follow the page units (1/100 inch), so every label lands beside its cell or is clipped away.
    ''' There the layout draws on a 300 dpi bitmap of the page instead, where text and lines agree,
    ''' and the bitmap is printed. Returns False on .NET, and while drawing on that bitmap, so the
    ''' caller then draws as usual.
    ''' </summary>
    Private Function PrintedThroughBitmap(ByVal e As PrintPageEventArgs, ByVal actDraw As Action(Of PrintPageEventArgs)) As Boolean
        If Type.GetType("Mono.Runtime") Is Nothing Or blnOnBitmap Then Return False
        Using bmpPage As New Bitmap(e.PageBounds.Width * 3, e.PageBounds.Height * 3)
            ' 100 dpi makes one pixel one page unit; the scale then gives 300 dots per inch.
            bmpPage.SetResolution(100, 100)
            Using grpPage As Graphics = Graphics.FromImage(bmpPage)
                grpPage.Clear(Color.White)
                grpPage.ScaleTransform(3, 3)
                Dim ePage As New PrintPageEventArgs(grpPage, e.MarginBounds, e.PageBounds, e.PageSettings)
                blnOnBitmap = True
                actDraw(ePage)
                blnOnBitmap = False
                e.HasMorePages = ePage.HasMorePages
            End Using
            e.Graphics.DrawImage(bmpPage, e.PageBounds)
        End Using
        Return True
    End Function

    '**************************************Print Standard Gate Pass********************************************

    Public Sub PrintGPStandard1(ByVal intRowid As Integer, ByVal GPID As Integer, ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByRef PrintDoc As PrintDocument)
        ' Draws the standard visitor pass as a fixed grid 700 wide by 465 high, with its top-left
        ' corner at (75,30). Header and visit details come from one transaction query, then up to
        ' three employees to meet, signatures, rules text and a barcode. The first two sections
        ' each log and return on an exception. An empty result is logged, but drawing still
        ' continues.
        Dim mdvTemp As DataView
        Dim mdvEmployee As DataView
        Dim bcCode As String
        Dim fntDetails As Font

        Dim strTemp As String
        ' cooY is the running top offset and dis the row height. A detail row n is drawn at cooY +
        ' n*dis; with cooY = 30 and dis = 15, row 4 sits at y = 90, just below the header line at
        ' y = 85.
        Dim cooY, dis As Integer
        Dim strMaterial As String


        ' strMaterial ends up holding MaterialWithVisitor, printed near the bottom of the pass. It
        ' starts empty so that an empty result still prints a blank value.
        strMaterial = ""
        fntDetails = New Font("Verdana", 9, FontStyle.Regular)
        cooY = 30
        dis = 15

        mdvTemp = New DataView

        'Draw Rectangle
        e.Graphics.DrawRectangle(New Pen(Brushes.Black), 75, 30, 700, 465)

        'Draw Line
        e.Graphics.DrawLine(New Pen(Brushes.Black), 167, 30, 167, 85)
        ' The rectangle spans x 75–775 and y 30–495, so every horizontal line runs from 75 (or
        ' 168) to 775. The line at y = 65 splits the header band right of the logo cell into the
        ' name/address block and the title cells.
        e.Graphics.DrawLine(New Pen(Brushes.Black), 168, 65, 775, 65)
        e.Graphics.DrawLine(New Pen(Brushes.Black), 75, 85, 775, 85)
        e.Graphics.DrawLine(New Pen(Brushes.Black), 75, 120, 775, 120)
        ' Verticals at x = 490 and 620 between y = 65 and 120 make the "Visitor Pass" and "Valid
        ' for a day" cells. They also bound the InTime value drawn at x = 555.
        e.Graphics.DrawLine(New Pen(Brushes.Black), 490, 65, 490, 120) 'vertical
        e.Graphics.DrawLine(New Pen(Brushes.Black), 620, 65, 620, 120) 'vertical
        e.Graphics.DrawLine(New Pen(Brushes.Black), 75, 200, 775, 200)
        ' The box right of x = 650 between y = 120 and 200 is where the visitor photo is placed
        ' (675,125, 75×70).
        e.Graphics.DrawLine(New Pen(Brushes.Black), 650, 120, 650, 200) 'vertical
        e.Graphics.DrawLine(New Pen(Brushes.Black), 75, 250, 775, 250)
        e.Graphics.DrawLine(New Pen(Brushes.Black), 75, 285, 775, 285)
        e.Graphics.DrawLine(New Pen(Brushes.Black), 75, 320, 775, 320)
        e.Graphics.DrawLine(New Pen(Brushes.Black), 75, 365, 775, 365)
        e.Graphics.DrawLine(New Pen(Brushes.Black), 75, 445, 775, 445)
        ' Splits the bottom strip (y 445–495) so the barcode at x = 540 sits to the right of x =
        ' 490.
        e.Graphics.DrawLine(New Pen(Brushes.Black), 490, 445, 490, 495)
        ' Divides labels (x = 77) from values (x = 248) for the detail rows between y = 85 and
        ' 285. The two verticals below split the employee rows into three value columns starting
        ' at 248, 403 and 558.
        e.Graphics.DrawLine(New Pen(Brushes.Black), 245, 85, 245, 285) 'vertical
        e.Graphics.DrawLine(New Pen(Brushes.Black), 415, 250, 415, 285) 'vertical
        e.Graphics.DrawLine(New Pen(Brushes.Black), 595, 250, 595, 285) 'vertical

        Dim mImg() As Byte
        Dim ms As System.IO.MemoryStream
        Try
            ' tbl_Parameters has no join condition, so every parameters row is paired with the
            ' transaction and only row 0 is read. The left joins keep the transaction row when
            ' visitor, company, address, category or sub-record are missing. Those columns then
            ' come back as DBNull, which ToString prints as an empty string.
            mdvTemp = clsFuncObj.GetDataset("Select PR.CompanyLogo,PR.CompanyName,PR.CompanyAddress,TR.PersonsAccompanying,TR.TranId," & _
                                            " TR.VisitDate,TR.InTime,VM.VisitorPhoto,VM.VisitorName,EX.ExtCompanyName as Organization," & _
                                            "AD.ExtCompanyAddress as Address,Ad.ExtCompanyCity, " & _
                                            " AD.ExtCompanyPhone, TR.ExpectedDuration,TR.Purpose ,TS.VehicleDetails,CT.CategoryName as VisitType," & _
                                            " TS.MaterialWithVisitor,PR.Instructions from tbl_Parameters PR,tbl_Transaction TR  " & _
                                            "left join tbl_categories CT on TR.VisitTypeID = CT.CategoryId and CT.CategoryType = 'Visit Type' " & _
                                            "left join tbl_VisitorMaster VM on " & _
                                            " TR.VisitorId=VM.VisitorId left join tbl_ExternalCompany EX on EX.ExtCompanyId = TR.VisitorCompanyId " & _
                                            "left join tbl_CompanyAddresses AD on AD.ExtCompanyId  = TR.VisitorCompanyId and" & _
                                            " TR.VisitorCompanyAddressId = AD.AddressId" & _
                                            " left join tbl_Transactionsub TS on TR.TranId = TS.TranId where TR.TranId=" & intRowid).Tables(0).DefaultView

            ' With no row for this TranId, nothing in the header or detail block is drawn. The
            ' failure is logged, and the employee, signature and barcode sections still run.
            If mdvTemp.Table.Rows.Count > 0 Then
                'Print Logo
                If IsDBNull(mdvTemp(0)("CompanyLogo")) = False Then
                    'convert byte array into Image
                    mImg = CType(mdvTemp(0)("CompanyLogo"), Byte())
                    ms = New System.IO.MemoryStream(mImg)
                    ' The 50×50 logo at (98,33) fits the cell bounded by the left edge, the
                    ' vertical at x = 167 and the line at y = 85.
                    Using imgLogo As Image = Image.FromStream(ms)
                        e.Graphics.DrawImage(imgLogo, 98, 33, 50, 50)
                    End Using
                    ms.Close()
                End If

                'Print Header
                e.Graphics.DrawString(mdvTemp(0)("CompanyName").ToString, New Font("Verdana", 14, FontStyle.Bold), Brushes.Black, 200, cooY)
                ' Address goes one row plus 5 below the company name: y = 30 + 15 + 5 = 50.
                e.Graphics.DrawString(mdvTemp(0)("CompanyAddress").ToString, fntDetails, Brushes.Black, 203, cooY + dis + 5)
                ' y = 5 + 30 + 30 = 65, the top of the title cells formed by the line at y = 65
                ' and the verticals at 490 and 620.
                e.Graphics.DrawString("Visitor Pass", New Font("Verdana", 12, FontStyle.Bold), Brushes.Black, 495, 5 + cooY + 2 * dis)
                e.Graphics.DrawString("Valid for a day", New Font("Verdana", 12, FontStyle.Bold), Brushes.Black, 625, 5 + cooY + 2 * dis)

                ' The first pair (77, y) places the label and the second (248, y) the value,
                ' either side of the divider at x = 245. The numbers after GPID identify the field
                ' and a kind of item, and each call uses its own field number.
                PrintField(GPID, Fields.GatePassNo, 1, mdvTemp(0)("TranId").ToString, fntDetails, e, 77, cooY + 4 * dis, 248, cooY + 4 * dis, 0, 0, True, True, 0, 0)
                ' bcCode is only set when the global barcode flag is on. Otherwise it stays
                ' Nothing and the barcode step later prints "*000000*".
                If blnBarcodeVersion = True Then
                    bcCode = mdvTemp(0)("TranId").ToString
                End If
                ' CDate throws on a DBNull VisitDate. That ends this section through the Catch,
                ' which logs the error and leaves the sub before employees or barcode are drawn.
                PrintField(GPID, Fields.IssueDate, 1, Format(CDate(mdvTemp(0)("VisitDate")), "dd/MM/yyyy"), fntDetails, e, 77, cooY + 5 * dis, 248, cooY + 5 * dis, 0, 0, True, True, 0, 0)
                PrintField(GPID, Fields.TimeIn, 1, mdvTemp(0)("InTime").ToString, fntDetails, e, 555, cooY + 5 * dis, 625, cooY + 5 * dis, 0, 0, True, True, 0, 0)
                PrintField(GPID, Fields.PersonName, 1, mdvTemp(0)("VisitorName").ToString, fntDetails, e, 77, cooY + 6 * dis, 248, cooY + 6 * dis, 0, 0, True, True, 0, 0)
                PrintField(GPID, Fields.Organization, 1, mdvTemp(0)("Organization").ToString, fntDetails, e, 77, cooY + 7 * dis, 248, cooY + 7 * dis, 0, 0, True, True, 0, 0)
                PrintField(GPID, Fields.Address, 1, mdvTemp(0)("Address").ToString, fntDetails, e, 77, cooY + 8 * dis, 248, cooY + 8 * dis, 0, 0, True, True, 0, 0)
                PrintField(GPID, Fields.Telephone, 1, mdvTemp(0)("ExtCompanyPhone").ToString, fntDetails, e, 77, cooY + 9 * dis, 248, cooY + 9 * dis, 0, 0, True, True, 0, 0)
                PrintField(GPID, Fields.Vehicle, 1, mdvTemp(0)("VehicleDetails").ToString, fntDetails, e, 77, cooY + 10 * dis, 248, cooY + 10 * dis, 0, 0, True, True, 0, 0)


                If IsDBNull(mdvTemp(0)("VisitorPhoto")) = False Then
                    'convert byte array into Image
                    mImg = CType(mdvTemp(0)("VisitorPhoto"), Byte())
                    ms = New System.IO.MemoryStream(mImg)
                    ' Unlike the text rows, this call passes an explicit position and size
                    ' (675,125, 75×70) for the photo box at the right of the grid.
                    Using imgPhoto As Image = Image.FromStream(ms)
                        PrintField(GPID, Fields.VisitorPhoto, 2, imgPhoto, fntDetails, e, 77, cooY + 11 * dis, 675, 125, 75, 70, False, True, 0, 0)
                    End Using
                    ms.Close()
                End If

                ' Shifts the remaining rows down 5 so VisitType lands at 35 + 11*15 = 200, on the
                ' line at y = 200, with Purpose at 215 and PersonsAccompanying at 230.
                cooY = cooY + 5
                PrintField(GPID, Fields.VisitType, 1, mdvTemp(0)("VisitType").ToString, fntDetails, e, 77, cooY + 11 * dis, 248, cooY + 11 * dis, 0, 0, True, True, 0, 0)
                PrintField(GPID, Fields.Purpose, 1, mdvTemp(0)("Purpose").ToString, fntDetails, e, 77, cooY + 12 * dis, 248, cooY + 12 * dis, 0, 0, True, True, 0, 0)
                PrintField(GPID, Fields.Accompany, 1, mdvTemp(0)("PersonsAccompanying").ToString, fntDetails, e, 77, cooY + 13 * dis, 248, cooY + 13 * dis, 0, 0, True, True, 0, 0)
                strMaterial = mdvTemp(0)("MaterialWithVisitor").ToString

                mdvTemp.Dispose()
                ' Exit Try skips the Else and Catch and continues with the employee section after
                ' End Try.
                Exit Try
            Else
                ' Log columns are server time, user id, transaction id, section, message,
                ' procedure, hint and the first address of this machine's host entry.
                clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & GetServerTime().ToString("MM/dd/yyyy hh:mm tt") & "'," & myUserId & "," & intRowid & ",'Printing the Gate Pass Header','Data Reader Has no Rows','PrintGatePass Procedure','Check code for printing the Header in gate pass','" & Net.Dns.GetHostByName(Net.Dns.GetHostName()).AddressList(0).ToString & "')")
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, strGlbApplicationName)
            ' Single quotes in the message and stack trace are doubled so they stay inside the SQL
            ' string literals of the insert.
            clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & GetServerTime().ToString("MM/dd/yyyy hh:mm tt") & "'," & myUserId & "," & intRowid & ",'Printing the Gate Pass Header'" & ",'" & Replace(ex.Message, "'", "''") & "','PrintGatePass Procedure','" & Replace(ex.StackTrace, "'", "''") & "','" & Net.Dns.GetHostByName(Net.Dns.GetHostName()).AddressList(0).ToString & "')")
            Exit Sub
        End Try

        ' Holds up to three bracketed employee names for the signature line. Dim temp(2) gives
        ' indexes 0 to 2, and unused slots stay Nothing and concatenate as empty text.
        Dim temp(2) As String
        Dim ctr As Integer
        Dim intEmpX As Integer
        Dim blncooY As Boolean
        Try
            mdvEmployee = New DataView
            ' The first query returns the main employee to meet and the union appends the extra
            ' ones from tbl_TransactionEmp. The main employee therefore fills the first column.
            mdvEmployee = clsFuncObj.GetDataset("select US.EmpFullName,CR.CategoryName from tbl_Transaction TR Left join tbl_Users US on TR.MainEmpToMeetId = US.UserId left join tbl_Categories CR on CR.CategoryId = Us.DepartmentID where TR.TranId =" & intRowid & _
                                                " union all select US.EmpFullName,CR.CategoryName from tbl_TransactionEmp TRE Left join tbl_Users US on TRE.EmpToMeetId = US.UserId left join tbl_Categories CR on Us.DepartmentID = CR.CategoryId where TRE.TranId =" & intRowid).Tables(0).DefaultView

            ctr = 1
            intEmpX = 248
            ' cooY is 35 after the detail rows, so this makes it 25. Names print at 25 + 225 = 250
            ' and departments at 265, inside the band between the lines at 250 and 285.
            cooY = cooY - 10
            For mint_Counter As Integer = 0 To mdvEmployee.Table.Rows.Count - 1
                ' Only the first employee's calls get True for this PrintField flag. Every call
                ' uses the same label position (77), so the flag is what distinguishes the first
                ' column from the others.
                If ctr = 1 Then
                    blncooY = True
                Else
                    blncooY = False
                End If
                PrintField(GPID, Fields.ToMeet, 1, mdvEmployee(mint_Counter)("EmpFullName"), fntDetails, e, 77, cooY + 15 * dis, intEmpX, cooY + 15 * dis, 0, 0, blncooY, True, 0, 0)
                PrintField(GPID, Fields.Department, 1, mdvEmployee(mint_Counter)("CategoryName"), fntDetails, e, 77, cooY + 16 * dis, intEmpX, cooY + 16 * dis, 0, 0, blncooY, True, 0, 0)
                temp(ctr - 1) = "(" & mdvEmployee(mint_Counter)("EmpFullName") & ")"
                ' Columns step 155 apart: 248, 403, 558, matching the verticals at 415 and 595.
                intEmpX = intEmpX + 155
                ' The loop stops after the third employee, before ctr is incremented, so temp's
                ' index never exceeds 2 and further employees are not printed.
                If ctr = 3 Then
                    Exit For
                End If
                ctr = ctr + 1
            Next
            ' An empty result is only logged. The signature line then shows empty brackets-free
            ' slots and printing continues.
            If mdvEmployee.Table.Rows.Count <= 0 Then
                clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & GetServerTime().ToString("MM/dd/yyyy hh:mm tt") & "'," & myUserId & "," & intRowid & ",'Printing the Gate Pass Employee Table','Data Reader Has no Rows','PrintGatePass Procedure','Check code for printing the Employee to meet table in gate pass','" & Net.Dns.GetHostByName(Net.Dns.GetHostName()).AddressList(0).ToString & "')")
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, strGlbApplicationName)
            clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & GetServerTime().ToString("MM/dd/yyyy hh:mm tt") & "'," & myUserId & "," & intRowid & ",'Printing the Gate Pass Employee Table'" & ",'" & Replace(ex.Message, "'", "''") & "','PrintGatePass Procedure','" & Replace(ex.StackTrace, "'", "''") & "','" & Net.Dns.GetHostByName(Net.Dns.GetHostName()).AddressList(0).ToString & "')")
            Exit Sub
        End Try

        ' cooY goes back from 25 to 30, so the material label is at 30 + 255 = 285 and its value
        ' one row lower at 300, between the lines at 285 and 320.
        cooY = cooY + 5
        PrintField(GPID, Fields.Material, 1, strMaterial, fntDetails, e, 77, cooY + 17 * dis, 77, cooY + 18 * dis, 0, 0, True, True, 0, 0)

        ' cooY becomes 35. The signature label then sits at 320, on the line at y = 320, and the
        ' names at 35 + 10 + 300 = 345, above the line at 365.
        cooY = cooY + 5

        PrintField(GPID, Fields.Sign, 1, "Signature", New Font("Verdana", 8, FontStyle.Bold), e, 77, cooY + 19 * dis, 77, cooY + 19 * dis, 0, 0, False, True, 0, 0)

        'Print signature comments i.e. To be signed by the below
        PrintField(GPID, Fields.Sign, 1, temp(0) & "     " & temp(1) & "     " & temp(2), fntDetails, e, 77, cooY + 10 + 20 * dis, 77, cooY + 10 + 20 * dis, 0, 0, False, True, 0, 0)
        'Sign by the (Security/HOD)
        PrintField(GPID, Fields.Sign, 1, "(Security/Entry By)", fntDetails, e, 630, cooY + 10 + 20 * dis, 630, cooY + 10 + 20 * dis, 0, 0, False, True, 0, 0)
        'Visitor's Sign 
        PrintField(GPID, Fields.Visitorsign, 1, "(Visitor's Sign.)", fntDetails, e, 520, cooY + 10 + 20 * dis, 520, cooY + 10 + 20 * dis, 0, 0, False, True, 0, 0)


        ' Each vbCr starts a new line, giving five lines of rules text for the instructions block
        ' that starts near y = 365.
        strTemp = "1. Photography and smoking is strictly prohibited in the factory. 2. Token issued should be displayed on the shirt, preserved" & vbCr & "carefully and deposited while leaving factory premises. 3. Visitors should not carry with them any combustible articles or lighter," & vbCr & "matchbox, bidi,cigarette, radio transistor,camera or weapons inside factory premises. Failure to do so will be their responsibility" & vbCr & "and their non-registered articles will be retained for verification. 4. This visitor pass must be deposited at the gate before leaving the" & vbCr & "factory. 5. Visitors should only visit the place/person mentioned in the pass."

        ' This call passes a 750×80 box, so the rules text is laid out in the area from x = 77
        ' down toward the line at y = 445.
        PrintField(GPID, Fields.Instruct, 4, strTemp, New Font("Verdana", 7, FontStyle.Regular), e, 77, cooY + 22 * dis, 77, cooY + 5 + 23 * dis, 750, 80, True, True, 0, 0)
        Try
            ' Left-pads the transaction id with zeros to six characters and wraps it in asterisks.
            ' For TranId 42, Mid("000000", 1, 4) gives "0000" and the result is "*000042*". An id
            ' of six or more characters gets no zeros.
            bcCode = "*" & Mid("000000", 1, Math.Max(0, 6 - Len(bcCode))) & bcCode & "*"
            ' Drawn at (540,448), inside the bottom strip right of the vertical at x = 490.
            PrintField(GPID, Fields.Barcode, 3, bcCode, New Font("Verdana", 7, FontStyle.Regular), e, 540, 448, 540, 448, 0, 0, False, True, 0, 0)

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, strGlbApplicationName)
            ' A barcode failure is logged, but the rest of the pass has already been drawn by this
            ' point.
            clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & GetServerTime().ToString("MM/dd/yyyy hh:mm tt") & "'," & myUserId & "," & intRowid & ",'Printing the Barcode in Gate Pass'" & ",'" & Replace(ex.Message, "'", "''") & "','PrintGatePass Procedure','" & Replace(ex.StackTrace, "'", "''") & "','" & Net.Dns.GetHostByName(Net.Dns.GetHostName()).AddressList(0).ToString & "')")
        End Try
    End Sub


End Class
