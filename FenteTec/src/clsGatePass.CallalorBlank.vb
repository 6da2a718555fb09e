Imports System.Data
Imports System.Data.SqlClient
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Math
Imports VB = Microsoft.VisualBasic
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine

Partial Public Class clsGatePass

#Region "PrintCallalorBlank"

    ''' <summary>
    ''' Draws one pass page for transaction intRowid onto e.Graphics in three guarded stages: header
    ''' fields, the person-to-meet grid, then the barcode. An exception in any stage shows a message
    ''' box, logs a row, and returns, so the page is left drawn only up to that point. GPID and a
    ''' field number go to every PrintField call.
    ''' </summary>
    Private Sub PrintGPCallalorBlank(ByVal intRowid As Integer, ByVal GPID As Integer, ByVal e As System.Drawing.Printing.PrintPageEventArgs, _
                        ByRef PrintDoc As System.Drawing.Printing.PrintDocument)
        Dim istrBarText As String
        Dim prtFNT9 As New Font("Verdana", 9, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        Dim prtFNT8 As New Font("Verdana", 8, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        Dim prtFNT15B As New Font("Verdana", 15, FontStyle.Bold)
        Dim prtFNT8B As New Font("Verdana", 8, FontStyle.Bold)
        Dim prtPen As New Pen(Color.Black)
        Dim dtvGPDetail1 As New DataView
        ' These fixed sizes set only the outer border and the right ends of the rules and titles.
        ' The rest of the layout uses absolute coordinates.
        Dim lPageHeight As Int32 = 794
        Dim lPageWidth As Int32 = 560
        Dim LineHeight As Int32 = 5
        Dim XTelvonex As Int32 = 0
        ' iPrintField is the top of the field block. Each row n sits at iPrintField + n*lHeight +
        ' 4*(n+1), so rows are 21 units apart: row 0 is at 79, row 1 at 100 and row 2 (visitor
        ' name) at 121.
        Dim iPrintField As Int32 = 75
        Dim lHeight As Int32 = 17
        ' Set True only on the first pass of the employee loop.
        Dim breaker As Boolean
        Try
        Try
            ' Only row 0 of the result is read. Because of the left joins, a missing visitor,
            ' company, address or sub row leaves its columns DBNull, whose ToString is empty, so
            ' that field prints as a bare ": ".
            dtvGPDetail1 = clsFuncObj.GetDataset("Select PR.CompanyName,TR.PersonsAccompanying,TR.TranId, VM.VisitorName," & _
                                                "EX.ExtCompanyName as Organization,AD.ExtCompanyAddress as 'Address',Ad.ExtCompanyCity, AD.ExtCompanyPhone, TR.ExpectedDuration," & _
                                             "TR.Purpose ,TS.VehicleDetails, TS.MaterialWithVisitor,PR.Instructions" & _
                                             " from tbl_Parameters PR,tbl_Transaction TR " & _
                                             " left join tbl_VisitorMaster VM on  TR.VisitorId=VM.VisitorId" & _
                                             " left join tbl_ExternalCompany EX on EX.ExtCompanyId = TR.VisitorCompanyId" & _
                                             " left join tbl_CompanyAddresses AD on AD.ExtCompanyId  = TR.VisitorCompanyId and TR.VisitorCompanyAddressId = AD.AddressId" & _
                                             " left join tbl_Transactionsub TS on TR.TranId = TS.TranId" & _
                                             " where TR.TranId=" & intRowid).Tables(0).DefaultView

            ' With no row, none of the header is drawn and a log row is written. Execution still
            ' falls through to the grid below, and istrBarText stays Nothing.
            If dtvGPDetail1.Table.Rows.Count > 0 Then
                If blnBarcodeVersion = True Then
                    ' The transaction id is kept here because the barcode is built from it only
                    ' after the grid has been drawn.
                    istrBarText = dtvGPDetail1(0)("TranId").ToString
                End If
                e.Graphics.DrawString("Visitor Entry Pass ", prtFNT15B, Brushes.Black, 10, 5) '(left,top)
                e.Graphics.DrawString("Callalor ", prtFNT15B, Brushes.Black, lPageWidth - 120, 5) '(left,top)
                e.Graphics.DrawString("Ixdalin Group ", prtFNT8B, Brushes.Gray, lPageWidth - 112, 30) '(left,top)
                ' Border rectangle: x 3, y 2, width 537, height 788.
                e.Graphics.DrawRectangle(prtPen, XTelvonex + 3, LineHeight - 3, lPageWidth - 23, lPageHeight - 6) ' (x,y,width,height)
                ' Rule at y 70 separating the titles from the field rows.
                e.Graphics.DrawLine(prtPen, 3, iPrintField - 5, lPageWidth - 21, iPrintField - 5)
                PrintField(GPID, Fields.GatePassNo, 1, ": " & dtvGPDetail1(0)("TranId").ToString, prtFNT9, e, 10, iPrintField + 4, 170, iPrintField + 4, 0, 0, True, False, 0, 0) 'Row id
                ' The request date is the server time at the moment of printing, not a stored
                ' column.
                PrintField(GPID, 3, 1, ": " & ControlClass.GetServerTime.ToString("dd-MMM-yyyy hh:mm tt"), prtFNT9, e, 10, iPrintField + lHeight + 8, 170, iPrintField + lHeight + 8, 0, 0, True, False, 0, 0) 'Request Date
                PrintField(GPID, Fields.PersonName, 1, ": " & dtvGPDetail1(0)("VisitorName").ToString, prtFNT9, e, 10, iPrintField + 2 * lHeight + 12, 170, iPrintField + 2 * lHeight + 12, 0, 0, True, False, 0, 0) 'Visitor name
                PrintField(GPID, Fields.Organization, 1, ": " & dtvGPDetail1(0)("Organization").ToString, prtFNT9, e, 10, iPrintField + 3 * lHeight + 16, 170, iPrintField + 3 * lHeight + 16, 0, 0, True, False, 0, 0) 'Organization
                ' The address value is drawn at x 178, with its colon drawn here at 170. It gets a
                ' 360 by 35 box, so it takes rows 4 and 5, and the city follows on row 6.
                e.Graphics.DrawString(": ", prtFNT9, Brushes.Black, 170, iPrintField + 4 * lHeight + 20) 'Organization Address
                PrintField(GPID, Fields.Address, 4, dtvGPDetail1(0)("Address").ToString, prtFNT9, e, 10, iPrintField + 4 * lHeight + 20, 178, iPrintField + 4 * lHeight + 20, 360, 35, True, False, 0, 0) 'Organization Address
                ' The city label is drawn here directly. Its PrintField call passes False where
                ' the other rows pass True, and it reuses field number 6 from the address.
                e.Graphics.DrawString("City ", prtFNT9, Brushes.Black, 10, iPrintField + 6 * lHeight + 28) 'Organization city
                PrintField(GPID, 6, 1, ": " & dtvGPDetail1(0)("ExtCompanyCity").ToString, prtFNT9, e, 10, iPrintField + 6 * lHeight + 28, 170, iPrintField + 6 * lHeight + 28, 0, 0, False, False, 0, 0) 'Organization city
                PrintField(GPID, Fields.Telephone, 1, ": " & dtvGPDetail1(0)("ExtCompanyPhone").ToString, prtFNT9, e, 10, iPrintField + 7 * lHeight + 32, 170, iPrintField + 7 * lHeight + 32, 0, 0, True, False, 0, 0) 'Organization phone
                ' Field numbers (10, 11, 8, 14, 23) do not follow page order; the printed order
                ' comes only from the row multipliers 8 to 12.
                PrintField(GPID, Fields.Purpose, 1, ": " & dtvGPDetail1(0)("Purpose").ToString, prtFNT9, e, 10, iPrintField + 8 * lHeight + 36, 170, iPrintField + 8 * lHeight + 36, 0, 0, True, False, 0, 0) 'Purpose
                PrintField(GPID, Fields.Accompany, 1, ": " & dtvGPDetail1(0)("PersonsAccompanying").ToString, prtFNT9, e, 10, iPrintField + 9 * lHeight + 40, 170, iPrintField + 9 * lHeight + 40, 0, 0, True, False, 0, 0) 'PersonsAccompanying
                PrintField(GPID, Fields.Vehicle, 1, ": " & dtvGPDetail1(0)("VehicleDetails").ToString, prtFNT9, e, 10, iPrintField + 10 * lHeight + 44, 170, iPrintField + 10 * lHeight + 44, 0, 0, True, False, 0, 0) 'VehicleDetails
                PrintField(GPID, Fields.Material, 1, ": " & dtvGPDetail1(0)("Materialwithvisitor").ToString, prtFNT9, e, 10, iPrintField + 11 * lHeight + 48, 170, iPrintField + 11 * lHeight + 48, 0, 0, True, False, 0, 0) 'Materialwithvisitor
                PrintField(GPID, Fields.ExpDuration, 1, ": " & dtvGPDetail1(0)("ExpectedDuration").ToString, prtFNT9, e, 10, iPrintField + 12 * lHeight + 52, 170, iPrintField + 12 * lHeight + 52, 0, 0, True, False, 0, 0) 'ExpectedDuration
            Else
                ' The logged host address is the first entry of this machine's DNS address list.
                clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime.ToString("MM/dd/yyyy hh:mm tt") & "'," & myUserId & "," & intRowid & ",'Printing the Gate Pass Header','Data Reader Has no Rows','PrintGatePass Procedure','Check code for printing the Header in gate pass','" + System.Net.Dns.GetHostByName(System.Net.Dns.GetHostName()).AddressList(0).ToString + "')")
            End If
        Catch ex As Exception
            ' Exit Sub after logging skips the grid, the barcode and the footer, so a header
            ' failure leaves only a partial page.
            MsgBox(ex.Message, MsgBoxStyle.Critical, strGlbApplicationName)
            clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime.ToString("MM/dd/yyyy hh:mm tt") & "'," & myUserId & "," & intRowid & ",'Printing the Gate Pass Header','" & Replace(ex.Message, "'", "''") & "','PrintGatePass Procedure','" & Replace(ex.StackTrace, "'", "''") & "','" + System.Net.Dns.GetHostByName(System.Net.Dns.GetHostName()).AddressList(0).ToString + "')")
            Exit Sub
        End Try
        ' Runs whether or not the header query found a row.
        e.Graphics.DrawString("Person To Meet ", prtFNT9, Brushes.Black, 10, iPrintField + 13 * lHeight + 56) 'Person To Meet
        e.Graphics.DrawString(": ", prtFNT9, Brushes.Black, 170, iPrintField + 13 * lHeight + 56)
        ' Four horizontal rules at y 373, 390, 407 and 424 bound the Name, Dept. and Sign. rows.
        e.Graphics.DrawLine(prtPen, 3, iPrintField + 14 * lHeight + 60, lPageWidth - 21, iPrintField + 14 * lHeight + 60)
        e.Graphics.DrawLine(prtPen, 3, iPrintField + 15 * lHeight + 60, lPageWidth - 21, iPrintField + 15 * lHeight + 60)
        e.Graphics.DrawLine(prtPen, 3, iPrintField + 16 * lHeight + 60, lPageWidth - 21, iPrintField + 16 * lHeight + 60)
        e.Graphics.DrawLine(prtPen, 3, iPrintField + 17 * lHeight + 60, lPageWidth - 21, iPrintField + 17 * lHeight + 60)
        ' Vertical lines at x 100, 255 and 410 split the grid into a label column and three
        ' employee columns, each 155 wide.
        e.Graphics.DrawLine(prtPen, 100, iPrintField + 14 * lHeight + 60, 100, iPrintField + 17 * lHeight + 60)
        e.Graphics.DrawLine(prtPen, 255, iPrintField + 14 * lHeight + 60, 255, iPrintField + 17 * lHeight + 60)
        e.Graphics.DrawLine(prtPen, 410, iPrintField + 14 * lHeight + 60, 410, iPrintField + 17 * lHeight + 60)
        e.Graphics.DrawString("Name ", prtFNT8, Brushes.Black, 10, iPrintField + 14 * lHeight + 60)
        e.Graphics.DrawString("Dept. ", prtFNT8, Brushes.Black, 10, iPrintField + 15 * lHeight + 61)
        e.Graphics.DrawString("Sign. ", prtFNT8, Brushes.Black, 10, iPrintField + 16 * lHeight + 62)

        Try
            dtvGPDetail1 = New DataView
            ' The first select gives the main employee to meet, and the union all appends the
            ' extra employees from tbl_TransactionEmp. Either side can yield a row with null names
            ' when the left joins find no user.
            dtvGPDetail1 = clsFuncObj.GetDataset("select US.EmpFullName,CR.CategoryName from tbl_Transaction TR Left join tbl_Users US " & _
                "on TR.MainEmpToMeetId = US.UserId left join tbl_Categories CR on CR.CategoryId = Us.DepartmentID " & _
                "where TR.TranId =" & intRowid & _
                " union all select US.EmpFullName,CR.CategoryName from tbl_TransactionEmp TRE Left join tbl_Users US on TRE.EmpToMeetId = US.UserId" & _
                " left join tbl_Categories CR on Us.DepartmentID = CR.CategoryId where TRE.TranId =" & intRowid).Tables(0).DefaultView
            Dim intcount As Int32 = 1
            ' iX starts 5 past the first vertical line and moves 155 per employee, giving 105, 260
            ' and 415, one per grid column.
            Dim iX As Int32 = 105
            For iYm As Integer = 0 To dtvGPDetail1.Table.Rows.Count - 1
                If intcount = 1 Then
                    breaker = True
                Else
                    breaker = False
                End If
                PrintField(GPID, Fields.ToMeet, 1, dtvGPDetail1(iYm)("EmpFullName"), prtFNT8, e, 77, iPrintField + 14 * lHeight + 28, iX, iPrintField + 14 * lHeight + 60, 0, 0, False, True, 0, 0) 'Name
                PrintField(GPID, Fields.Department, 1, dtvGPDetail1(iYm)("CategoryName"), prtFNT8, e, 77, iPrintField + 15 * lHeight + 29, iX, iPrintField + 15 * lHeight + 62, 0, 0, False, True, 0, 0) 'Dept.
                iX += 155
                intcount += 1
                ' Stopping when intcount reaches 4 prints at most three employees; any further
                ' rows are not shown.
                If intcount = 4 Then Exit For
            Next
            ' The wording wraps inside a 525 by 35 box starting at y 432, just below the grid.
            e.Graphics.DrawString("I confirm I have read and understood terms & conditions mentioned overleaf and I accept the same.", prtFNT9, Brushes.Black, New RectangleF(10, (iPrintField + 17 * lHeight + 68), 525, 35))
            e.Graphics.DrawString("Visitor's Sign. ", prtFNT9, Brushes.Black, 10, iPrintField + 22 * lHeight + 34)
            e.Graphics.DrawString("Security Sign. ", prtFNT9, Brushes.Black, 10, iPrintField + 24 * lHeight + 34)
            e.Graphics.DrawString("Time Out ", prtFNT9, Brushes.Black, 10, iPrintField + 26 * lHeight + 38)
            ' The empty-result check comes after the signature labels are drawn, so an empty
            ' employee list still prints the blank grid and labels before logging.
            If dtvGPDetail1.Table.Rows.Count <= 0 Then
                clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime.ToString("MM/dd/yyyy hh:mm tt") & "'," & myUserId & "," & intRowid & ",'Printing the Gate Pass Employee Table','Data Reader Has no Rows','PrintGatePass Procedure','Check code for printing the Employee to meet table in gate pass','" + System.Net.Dns.GetHostByName(System.Net.Dns.GetHostName()).AddressList(0).ToString + "')")
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, strGlbApplicationName)
            clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime.ToString("MM/dd/yyyy hh:mm tt") & "'," & myUserId & "," & intRowid & ",'Printing the Gate Pass Employee Table','" & Replace(ex.Message, "'", "''") & "','PrintGatePass Procedure','" & Replace(ex.StackTrace, "'", "''") & "','" + System.Net.Dns.GetHostByName(System.Net.Dns.GetHostName()).AddressList(0).ToString + "')")
            Exit Sub
        End Try
        ' Rules at y 608 and 646 frame the barcode band.
        e.Graphics.DrawLine(prtPen, 3, iPrintField + 29 * lHeight + 40, lPageWidth - 21, iPrintField + 29 * lHeight + 40)
        e.Graphics.DrawLine(prtPen, 3, iPrintField + 31 * lHeight + 44, lPageWidth - 21, iPrintField + 31 * lHeight + 44)
        If blnBarcodeVersion = True Then
            Try
                ' Pads the id to six digits and wraps it in asterisks, so id 42 becomes
                ' "*000042*". If the header found no row, istrBarText is Nothing, its Len is 0,
                ' and the result is "*000000*". An id of six or more digits gets no zeros.
                istrBarText = "*" & Mid("000000", 1, Math.Max(0, 6 - Len(istrBarText))) & istrBarText & "*"
                PrintField(GPID, Fields.Barcode, 3, istrBarText, prtFNT9, e, 210, iPrintField + 30 * lHeight + 43, 210, iPrintField + 29 * lHeight + 43, 0, 0, False, True, 0, 0) 'Visitor Card Number'
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, strGlbApplicationName)
                clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime.ToString("MM/dd/yyyy hh:mm tt") & "'," & myUserId & "," & intRowid & ",'Printing the Barcode in Gate Pass','" & Replace(ex.Message, "'", "''") & "','PrintGatePass Procedure','" & Replace(ex.StackTrace, "'", "''") & "','" + System.Net.Dns.GetHostByName(System.Net.Dns.GetHostName()).AddressList(0).ToString + "')")
                Exit Sub
            End Try
        End If
        ' The footer sits at fixed y 770 and is reached only when no stage exited early.
        e.Graphics.DrawString("* Please read the instructions given overleaf carefully.", prtFNT9, Brushes.Black, 10, 770)
        Finally
            prtFNT9.Dispose()
            prtFNT8.Dispose()
            prtFNT15B.Dispose()
            prtFNT8B.Dispose()
            prtPen.Dispose()
        End Try
    End Sub
#End Region
End Class
