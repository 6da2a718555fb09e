Option Explicit On

Imports System.Data
Imports System.Data.SqlClient
Imports System
Imports System.Windows.Forms
Imports System.Net
Imports System.Drawing
Imports System.Drawing.Printing
Partial Public Class clsGatePass
    ''' <summary>
    ''' intRowid is concatenated into both queries as the TranId filter, and only the first row of
    ''' the header result is read.
    ''' </summary>
    Private Sub Print_Callalor_SGP(ByVal intRowid As Integer, ByVal GPID As Integer, ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByRef PrintDoc As PrintDocument)
        Dim strTranId As String
        Dim font As New Font("Courier New", 9, FontStyle.Regular)
        Dim dv As New DataView
        ' Header rows are spaced intYAdd apart from intYStart, so row n sits at y = 52 + 17n; for
        ' example, the visitor name (row 2) is at 86 and the material (row 10) is at 222.
        Dim intYStart As Integer = 52, intYAdd As Integer = 17
        Try
            ' The comma join to tbl_Parameters has no condition. The left joins keep the
            ' transaction row when the visitor, company, address or sub-record is missing, and
            ' those columns then come back as DBNull, which ToString turns into an empty string.
            dv = clsFuncObj.GetDataset("Select PR.CompanyName,TR.PersonsAccompanying,TR.TranId, VM.VisitorName,EX.ExtCompanyName as Organization,AD.ExtCompanyAddress as 'Address',Ad.ExtCompanyCity, AD.ExtCompanyPhone, TR.ExpectedDuration,TR.Purpose ,TS.VehicleDetails, TS.MaterialWithVisitor,PR.Instructions from tbl_Parameters PR,tbl_Transaction TR  left join tbl_VisitorMaster VM on  TR.VisitorId=VM.VisitorId left join tbl_ExternalCompany EX on EX.ExtCompanyId = TR.VisitorCompanyId left join tbl_CompanyAddresses AD on AD.ExtCompanyId  = TR.VisitorCompanyId and TR.VisitorCompanyAddressId = AD.AddressId left join tbl_Transactionsub TS on TR.TranId = TS.TranId where TR.TranId=" & intRowid).Tables(0).DefaultView
            If dv.Table.Rows.Count > 0 Then
                If blnBarcodeVersion = True Then
                    ' The id is kept only when the barcode is enabled, because only the third step
                    ' reads it.
                    strTranId = dv(0)("TranId").ToString
                End If

                ' Each field call passes two x/y pairs on the same row y; the first x is 50 for
                ' every header field and the second x varies per field.
                PrintField(GPID, Fields.GatePassNo, 1, dv(0)("TranId").ToString, font, e, 50, intYStart, 77, intYStart, , , True, True)

                'Date
                PrintField(GPID, 3, 1, GetServerTime.ToString("dd/MM/yyyy"), font, e, 50, intYStart + intYAdd, 135, intYStart + intYAdd, , , True, True)

                'Visitor Name
                PrintField(GPID, Fields.PersonName, 1, dv(0)("VisitorName").ToString, font, e, 50, intYStart + intYAdd * 2, 125, intYStart + intYAdd * 2, , , True, True)
                'Organization
                PrintField(GPID, Fields.Organization, 1, dv(0)("Organization").ToString, font, e, 50, intYStart + intYAdd * 3, 110, intYStart + intYAdd * 3, , , True, True)
                'address
                PrintField(GPID, Fields.Address, 1, dv(0)("Address").ToString, font, e, 50, intYStart + intYAdd * 4, 88, intYStart + intYAdd * 4, , , True, True)
                'city
                PrintField(GPID, 6, 1, dv(0)("ExtCompanyCity").ToString, font, e, 50, intYStart + intYAdd * 5, 63, intYStart + intYAdd * 5, , , True, True)
                'phone
                PrintField(GPID, Fields.Telephone, 1, dv(0)("ExtCompanyPhone").ToString, font, e, 50, intYStart + intYAdd * 6, 115, intYStart + intYAdd * 6, , , True, True)
                'purpose
                PrintField(GPID, Fields.Purpose, 1, dv(0)("Purpose").ToString, font, e, 50, intYStart + intYAdd * 7, 125, intYStart + intYAdd * 7, , , True, True)
                'person accomp
                PrintField(GPID, Fields.Accompany, 1, dv(0)("PersonsAccompanying").ToString, font, e, 50, intYStart + intYAdd * 8, 170, intYStart + intYAdd * 8, , , True, True)
                'vehicle details
                PrintField(GPID, Fields.Vehicle, 1, dv(0)("VehicleDetails").ToString, font, e, 50, intYStart + intYAdd * 9, 115, intYStart + intYAdd * 9, , , True, True)
                'Material carrying
                PrintField(GPID, Fields.Material, 1, dv(0)("Materialwithvisitor").ToString, font, e, 50, intYStart + intYAdd * 10, 165, intYStart + intYAdd * 10, , , True, True)
                'Expected Duration
                PrintField(GPID, Fields.ExpDuration, 1, dv(0)("ExpectedDuration").ToString, font, e, 50, intYStart + intYAdd * 11, 140, intYStart + intYAdd * 11, , , True, True)

            Else
                ' A missing transaction is only logged, without a message box, and execution
                ' carries on to the employee step.
                clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & GetServerTime.ToString("MM/dd/yyyy hh:mm tt") & "'," & myUserId & "," & intRowid & ",'Printing the Gate Pass Header','Data Reader Has no Rows','PrintGatePass Procedure','Check code for printing the Header in gate pass','" & Dns.GetHostByName(Dns.GetHostName).AddressList(0).ToString & "')")
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, strGlbApplicationName)
            ' Single quotes in the message and stack trace are doubled so they fit inside the SQL
            ' string literals.
            clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & GetServerTime.ToString("MM/dd/yyyy hh:mm tt") & "'," & myUserId & "," & intRowid & ",'Printing the Gate Pass Header','" & Replace(ex.Message, "'", "''") & "','PrintGatePass Procedure','" & Replace(ex.StackTrace, "'", "''") & "','" & Dns.GetHostByName(Dns.GetHostName).AddressList(0).ToString & "')")

            ' Leaving here skips both the employee step and the barcode step.
            font.Dispose()
            Exit Sub
        End Try


        Try
            dv = New DataView
            'Employee Name and Dept Name
            dv = clsFuncObj.GetDataset("select US.EmpFullName,CR.CategoryName from tbl_Transaction TR Left join tbl_Users US on TR.MainEmpToMeetId = US.UserId left join tbl_Categories CR on CR.CategoryId = Us.DepartmentID where TR.TranId =" & intRowid & " union all select US.EmpFullName,CR.CategoryName from tbl_TransactionEmp TRE Left join tbl_Users US on TRE.EmpToMeetId = US.UserId left join tbl_Categories CR on Us.DepartmentID = CR.CategoryId where TRE.TranId =" & intRowid).Tables(0).DefaultView
            ' The union all joins the main employee from tbl_Transaction with extra hosts from
            ' tbl_TransactionEmp and keeps duplicates.
            Dim intIndex As Integer = 1
            ' Employee columns are 100 apart, so XStart is 80, 180 and 280 for the first three
            ' rows.
            Dim XStart As Integer = 80
            For i As Integer = 0 To dv.Table.Rows.Count - 1

                ' blnPrint is True only on the first pass; it goes into the argument slot that the
                ' header calls always fill with True.
                Dim blnPrint As Boolean
                If intIndex = 1 Then
                    blnPrint = True
                Else
                    blnPrint = False
                End If
                'print name
                PrintField(GPID, Fields.ToMeet, 1, dv(i)("EmpFullName"), font, e, 77, intYStart + intYAdd * 15, XStart, 285, , , blnPrint, True)
                'print department
                PrintField(GPID, Fields.Department, 1, dv(i)("CategoryName"), font, e, 77, intYStart + intYAdd * 16, XStart, 307, , , blnPrint, True)

                XStart = XStart + 100

                ' The loop stops after the third row, so any further hosts are not printed.
                If intIndex = 3 Then
                    Exit For
                End If

                intIndex = intIndex + 1


            Next
            ' An empty employee list is logged, but the barcode step still runs afterwards.
            If dv.Table.Rows.Count <= 0 Then
                clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & GetServerTime.ToString("MM/dd/yyyy hh:mm tt") & "'," & myUserId & "," & intRowid & ",'Printing the Gate Pass Employee Table','Data Reader Has no Rows','PrintGatePass Procedure','Check code for printing the Employee to meet table in gate pass','" & Dns.GetHostByName(Dns.GetHostName).AddressList(0).ToString & "')")
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, strGlbApplicationName)
            clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & GetServerTime.ToString("MM/dd/yyyy hh:mm tt") & "'," & myUserId & "," & intRowid & ",'Printing the Gate Pass Employee Table','" & Replace(ex.Message, "'", "''") & "','PrintGatePass Procedure','" & Replace(ex.StackTrace, "'", "''") & "','" & Dns.GetHostByName(Dns.GetHostName).AddressList(0).ToString & "')")
            font.Dispose()
            Exit Sub
        End Try

        If blnBarcodeVersion = True Then
            Try

                ' Pads the id with leading zeros to six digits between asterisks: "123" gives
                ' Mid("000000", 1, 3) = "000" and then "*000123*". An id of seven or more digits
                ' gets no padding and is used as it is.
                strTranId = "*" & Mid("000000", 1, Math.Max(0, 6 - Len(strTranId))) & strTranId & "*"
                ' The barcode uses 3 in the slot where every text field passes 1, and both of its
                ' coordinate pairs are (90, 460).
                PrintField(GPID, Fields.Barcode, 3, strTranId, font, e, 90, 460, 90, 460, , , False, True)
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, strGlbApplicationName)
                clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & GetServerTime.ToString("MM/dd/yyyy hh:mm tt") & "'," & myUserId & "," & intRowid & ",'Printing the Barcode in Gate Pass','" & Replace(ex.Message, "'", "''") & "','PrintGatePass Procedure','" & Replace(ex.StackTrace, "'", "''") & "','" & Dns.GetHostByName(Dns.GetHostName).AddressList(0).ToString & "')")
                font.Dispose()
                Exit Sub
            End Try
        End If
        font.Dispose()
    End Sub
End Class
