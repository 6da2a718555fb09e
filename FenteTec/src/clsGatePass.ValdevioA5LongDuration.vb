Imports System.Math
Imports System.Drawing.Printing
Imports System.IO
Imports System.Data
Imports System.Drawing.Imaging
Imports System.Data.SqlClient
Imports System.Net
Imports System.Net.Mail
Imports System.Drawing

Partial Public Class clsGatePass

#Region "---Print New Valdevio A5 Gate Pass For LongDuration GP---21-09-2024"
    ''' <summary>
    ''' Draws one gate pass onto the page graphics of e. intRowid picks the pass row in the query,
    ''' while GPID is handed unchanged to every PrintField call alongside the item numbers.
    ''' </summary>
    Private Sub Print_NEW_Valdevio_A5_Pro_LongDurationGP(ByVal intRowid As Integer, ByVal GPID As Integer, ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByRef PrintDoc As System.Drawing.Printing.PrintDocument)
        Dim strSql As String = ""
        Dim ImageBytes() As Byte
        Dim sf As StringFormat
        Dim dt As DataTable

        'Font Catalogue
        Dim myFont As Font = New Font("Arial", 9, FontStyle.Regular)
        '-----------------------------------------------------------------
        Dim x, y As Integer
        ' Outer border size. With x = 5 and y = 5 the box spans 5 to 405 across and 5 to 565 down.
        Dim width As Integer = 400
        Dim height As Integer = 560
        Dim myListFont As New Font("Arial", 7, FontStyle.Regular) 'Font specific to List Rendering
        Dim NewLineGap As Integer = 12
        ' Base vertical position of the field block. Rows sit at fixed offsets from it (0, 22, 44,
        ' 88, 110, 132, 154, 196, 260), so changing this value moves the whole body together.
        Dim Emp_Y1 As Integer = 98
        Dim i As Integer
        ' Photo box size. The photo is placed at x + width - 75 - 5 = 325, so its right edge sits
        ' 5 units inside the border at 405.
        Dim myImageWidth As Int16 = 75
        Dim myImageHeight As Int16 = 75

        x = 5
        y = 5

        sf = New StringFormat()
        sf.LineAlignment = StringAlignment.Near
        sf.Alignment = StringAlignment.Center

        Dim vsf As StringFormat = New StringFormat()
        vsf.Alignment = StringAlignment.Far

        Dim str As String = ""

        Try
            '********Code to print the Header section of a Gate Pass*************************
            str = " Select PR.CompanyLogo,PR.CompanyName,PR.CompanyAddress," + _
                 "TR.GatepassID,TR.IssDate, Convert(varchar,Convert(DateTime,TR.ValidFrom,103),103) as ValidFrom, " + _
                 " Convert(varchar,Convert(DateTime,TR.ValidUpto,103),103) as ValidUpto, " + _
                 "VM.VisitorID,VM.VisitorPhoto,VM.VisitorName, EX.ExtCompanyName as Organization, " + _
                 "DT.CategoryName as Department,DN.CategoryName as Designation, tr.IssuedPassNo " + _
                 " From tbl_Parameters PR,tbl_GatepassIssue TR  " + _
                 "left join tbl_VisitorMaster VM on TR.VisitorId=VM.VisitorId " + _
                 " left join tbl_ExternalCompany EX on EX.ExtCompanyId = TR.CompanyId  " + _
                 " Left join tbl_Users US on TR.MainEmpToMeet = US.UserId " + _
                 " left join tbl_Categories DT on DT.CategoryId = Us.DepartmentID and DT.CategoryType='Department' left join tbl_categories DN on DN.CategoryId = Us.DesignationID and DN.CategoryType = 'Designation' " + _
                 " Where(TR.GatepassID = " & intRowid & ")"
            ' intRowid is joined straight into the Where clause. Tables(0) holds the single result
            ' set.
            dt = clsFuncObj.GetDataset(str).Tables(0)

            ' tbl_Parameters is comma-joined with no condition, so one pass yields one row per
            ' parameter row. The first row draws the pass when there is at least one; zero logs
            ' an error.
            If dt.Rows.Count >= 1 Then

                'Draw Rectangle----------------------
                e.Graphics.DrawRectangle(New Pen(Brushes.Black), x, y, width, height)

                'Print Photo------------------------
                If Not IsDBNull(dt.Rows(0)("VisitorPhoto")) Then
                    ' The photo column holds raw image bytes that Image.FromStream decodes. The
                    ' stream is closed only after PrintField has returned.
                    ImageBytes = dt.Rows(0)("VisitorPhoto")
                    Using mstream As New System.IO.MemoryStream(ImageBytes)
                        Using photo As Image = Image.FromStream(mstream)
                            PrintField(GPID, Fields.VisitorPhoto, 2, photo, myFont, e, x + width - myImageWidth - 5, Emp_Y1 + 2, y + 310, 15, myImageWidth, myImageHeight, False, True, CType(0, StringFormatFlags), CType(0, StringFormatFlags))
                        End Using
                    End Using
                End If


                ' Each row pairs a bold label with a value that starts with ": ". The second
                ' coordinate pair puts labels at x + 10 and values at x + 115, the same column as
                ' the separately drawn Department colon.
                PrintField(GPID, 4, 1, "Name of Employee", New Font(myFont, FontStyle.Bold), e, x + 10, y + 1 * NewLineGap + 10, x + 10, Emp_Y1 + 0)
                PrintField(GPID, Fields.PersonName, 1, ": " + dt.Rows(0)("VisitorName").ToString, New Font(myFont, FontStyle.Regular), e, x + 210, y + 1 * NewLineGap + 10, x + 115, Emp_Y1 + 0)

                PrintField(GPID, 5, 1, "Name of Contractor ", New Font(myFont, FontStyle.Bold), e, x + 10, y + 1 * NewLineGap + 11.6, x + 10, Emp_Y1 + 22)
                PrintField(GPID, Fields.Organization, 1, ": " + dt.Rows(0)("Organization").ToString, New Font(myFont, FontStyle.Regular), e, x + 210, y + 1 * NewLineGap + 11.6, x + 115, Emp_Y1 + 22)

                PrintField(GPID, 3, 1, "Valid From", New Font(myFont, FontStyle.Bold), e, x + 10, y + 1 * NewLineGap + 10, x + 10, Emp_Y1 + 132)
                PrintField(GPID, 3, 1, ": " + dt.Rows(0)("ValidFrom").ToString, New Font(myFont, FontStyle.Regular), e, x + 210, y + 1 * NewLineGap + 10, x + 115, Emp_Y1 + 132)

                PrintField(GPID, 3, 1, " To", New Font(myFont, FontStyle.Bold), e, x + 10, y + 1 * NewLineGap + 10, x + 10, Emp_Y1 + 154)
                PrintField(GPID, 3, 1, ": " + dt.Rows(0)("ValidUpto").ToString, New Font(myFont, FontStyle.Regular), e, x + 210, y + 1 * NewLineGap + 10, x + 115, Emp_Y1 + 154)
                PrintField(GPID, 6, 1, "Department ", New Font(myFont, FontStyle.Bold), e, x + 10, y + 1 * NewLineGap + 10, x + 10, Emp_Y1 + 44)
                ' The colon is drawn by itself because the department value goes through a sized
                ' call (200 by 50) placed at x + 123, just right of the colon.
                e.Graphics.DrawString(": ", New Font(myFont, FontStyle.Regular), Brushes.Black, x + 115, Emp_Y1 + 44)
                PrintField(GPID, 6, 4, dt.Rows(0)("Department").ToString, New Font(myFont, FontStyle.Regular), e, x + 10, Emp_Y1 + 40, x + 123, Emp_Y1 + 44, 200, 50, False, True, CType(0, StringFormatFlags), CType(0, StringFormatFlags))

                PrintField(GPID, 12, 1, "Contract Order ", New Font(myFont, FontStyle.Bold), e, x + 10, y + 1 * NewLineGap + 10, x + 10, Emp_Y1 + 88)
                PrintField(GPID, Fields.ToMeet, 1, ": " + dt.Rows(0)("EmpToMeet").ToString, New Font(myFont, FontStyle.Regular), e, x + 210, y + 1 * NewLineGap + 10, x + 115, Emp_Y1 + 88)

                PrintField(GPID, 10, 1, "Category ", New Font(myFont, FontStyle.Bold), e, x + 10, y + 1 * NewLineGap + 10, x + 10, Emp_Y1 + 110)
                PrintField(GPID, 10, 1, ": " + dt.Rows(0)("Designation").ToString, New Font(myFont, FontStyle.Regular), e, x + 210, y + 1 * NewLineGap + 10, x + 115, Emp_Y1 + 110)

                'Print Gate pass Number here----------------------------------
                Dim strTempgpnum As String = dt.Rows(0)("GatepassID").ToString 'Change As Adv QR custom code-1
                ' For example, GatepassID 42 and IssuedPassNo 7 give "*P00042 - 7*". PadLeft only
                ' pads, so IDs longer than five digits stay whole.
                strTempgpnum = "*" & "P" & strTempgpnum.PadLeft(5, "0") & " - " & dt.Rows(0)("IssuedPassNo").ToString & "*" ' Change For Adv QR Custom code-2
                PrintField(GPID, Fields.Barcode, 3, strTempgpnum, New Font("Arial", 10, FontStyle.Bold), e, x + 10, y + 1 * NewLineGap + 10, x + 10, Emp_Y1 + 196, 0, 0, False, True, CType(0, StringFormatFlags), CType(0, StringFormatFlags))

                ' The caption sits 260 below Emp_Y1, at 358. This leaves room under the pass
                ' number row at 294.
                e.Graphics.DrawString("Visitor's Signature", New Font(myFont, FontStyle.Bold), Brushes.Black, x + 10, Emp_Y1 + 260)
                '******************Code to print the Header section of a Gate Pass Ends here*************************

            ElseIf dt.Rows.Count < 1 Then
                ' Values are inserted by position: server time as MM/dd/yyyy hh:mm tt, user id,
                ' pass id, three description texts and the first local IP address. Their order
                ' must match tbl_ErrorLog's column order.
                clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime().ToString("MM/dd/yyyy hh:mm tt") & "'," & myUserId & "," & intRowid & ",'Printing the Long Duration Gate Pass Header','Data Reader Has no Rows','PrintLongDurationGatePass Procedure','Check code for printing the Header in gate pass','" & Dns.GetHostByName(Dns.GetHostName()).AddressList(0).ToString() & "')")
            End If
        Catch ex As Exception
            ' Any failure, such as a failed query or a photo that cannot be decoded, first shows a
            ' message box and then logs.
            MsgBox(ex.Message, MsgBoxStyle.Critical, strGlbApplicationName)
            ' Single quotes in the message and stack trace are doubled so the SQL string literals
            ' stay well formed.
            clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime().ToString("MM/dd/yyyy hh:mm tt") & "'," & myUserId & "," & intRowid & ",'Printing the Long Gate Pass Header','" & Replace(ex.Message, "'", "''") & "','PrintLongGatePass Procedure'," & "'" & Replace(ex.StackTrace, "'", "''") & "','" & Dns.GetHostByName(Dns.GetHostName()).AddressList(0).ToString() & "')")
        End Try
    End Sub
#End Region

End Class
