Imports SBXLib.clsEventLog
Imports System.Data.OleDb
Imports SBXLib.clsCrystalReport
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.IO
Imports System.Drawing.Printing
Imports System.Net
Imports System.Net.Mail

Partial Public Class clsGatePass
#Region " Print GatePass "

    ''' <summary>
    ''' Draws one gate pass for the transaction whose TranId is intRowid onto the page in e, then
    ''' returns. The page is split into two bordered halves of equal height. The top half holds the
    ''' logo, the company name, the title, the visitor and host fields, the photo, the time in, a
    ''' signature line, the note and a return banner. The bottom half holds an image loaded from the
    ''' application folder. GPID is passed through to every PrintField call together with that
    ''' call's own pair of numbers.
    ''' </summary>
    Public Sub Print_Sterling_GP_PLN_7X40(ByVal intRowid As Integer, ByVal GPID As Integer, ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByRef PrintDoc As PrintDocument)

        'String for Data Field Query
        Dim strDataField As String = ""
        'declaring font to be used for various data fields
        Dim fntData, fntDataNew, fntTitle As Font
        'Variables for Line spacing in form
        Dim nLeft, nCol1, nCol2, nCol3, nRowHeight, nMargin As Integer
        Dim intMargin As Int16, intFieldLeft As Int16, intColLeft As Int16, intRColRight As Int16
        Dim intRow As Integer
        Dim strLTrim, strRTrim As String
        Dim sFormatInstruction As StringFormat
        Dim sFormatInstructionRight As StringFormat
        Dim dvModule As New DataView
        Dim intLen As Integer
        Dim nRowSpace, nSpaceFromTop As Integer  'for spaece b/w rows
        Dim intCategoryNo As Integer
        Dim intFieldNo As Integer
        Dim drData As DataRow
        Dim strGPworksdate As String
        Dim arrGetTime() As String
        Dim strGetInTime As String
        Dim strGetInTime1 As String
        Dim strGetOutTime As String
        Dim strGetOutTime1 As String

        'to set the row height and no of rows

        fntData = New Font("Verdana", 8, FontStyle.Regular)
        fntDataNew = New Font("Arial", 7, FontStyle.Regular)
        fntTitle = New Font("Verdana", 9, FontStyle.Bold)
        ' Layout worked through: nCol2 / 2 = 397, so the top border is drawn at x = 5, y = 5 and
        ' is 550 wide and 397 high. The lower border starts at y = 10 + 397 = 407 and is 382 high.
        nMargin = 20
        nSpaceFromTop = 20
        nLeft = 10
        nCol1 = 560
        nCol2 = 794
        nRowHeight = 18
        nRowSpace = 20

        ' intFieldLeft sets both the photo's offset in from the right edge and the photo's width.
        ' The photo's x is 10 + 560 - 95 - 1 = 474, and its size is 95 by 100 (intColLeft).
        intFieldLeft = 95
        intColLeft = 100

        dvModule = New DataView

        'print outer border
        e.Graphics.DrawRectangle(Pens.Black, nMargin - 15, nLeft - 5, nCol1 - 10, Convert.ToInt32(nCol2 / 2))

        sFormatInstruction = New StringFormat
        sFormatInstruction.LineAlignment = StringAlignment.Near
        sFormatInstruction.Alignment = StringAlignment.Center

        sFormatInstructionRight = New StringFormat
        sFormatInstructionRight.Alignment = StringAlignment.Far

        strDataField = ""
        Dim arrImage As Byte()
        Dim sFilename As String
        Dim mstream As MemoryStream

        Try

            ' Every join except the one to tbl_Parameters is a left join, so a visit with no
            ' visitor, company, address, sub-record or host still returns a row, with null
            ' columns. tbl_Parameters is comma-joined with no condition, so one row comes back for
            ' each parameters row. Only dvModule(0) is read below, which means a second parameters
            ' row would be ignored.
            strDataField = "Select PR.CompanyLogo,PR.CompanyName,PR.CompanyAddress,TR.PersonsAccompanying,TR.TranId,TR.TokenNo," & _
                                     "TR.VisitDate,TR.InTime,TR.VisitTime," & vbLf & "VM.VisitorPhoto,VM.VisitorName,VM.VisitorPhone,EX.ExtCompanyName as Organization,AD.ExtCompanyAddress as Address," & _
                                    "Ad.ExtCompanyCity as City, " & vbLf & "VM.VisitorPhone as [ExtCompanyPhone], TR.ExpectedDuration,TR.Purpose,TS.VehicleDetails,CT.CategoryName as VisitType," & _
                                    "TS.MaterialWithVisitor,PR.Instructions, " & vbLf & "US.EmpFullName as EmpToMeet,Isnull(DT.CategoryName,'') as Department," & _
                                    "Isnull(ML.CategoryName,'') as MeetingLocation " & vbLf & ", DS.CategoryName as Designation, Remarks , TR.PersonsAccompanying From " & _
                                    "tbl_Parameters PR,tbl_Transaction TR  left join tbl_categories CT on TR.VisitTypeID = CT.CategoryId and CT.CategoryType = 'Visit Type' " & vbLf & _
                                    "left join tbl_VisitorMaster VM on TR.VisitorId=VM.VisitorId " & vbLf & _
                                    "left join tbl_ExternalCompany EX on EX.ExtCompanyId = TR.VisitorCompanyId " & vbLf & _
                                    "left join tbl_CompanyAddresses AD on AD.ExtCompanyId  = TR.VisitorCompanyId and TR.VisitorCompanyAddressId = AD.AddressId " & vbLf & _
                                    "left join tbl_Transactionsub TS on TR.TranId = TS.TranId " & vbLf & _
                                    "Left join tbl_Users US on TR.MainEmpToMeetId = US.UserId " & vbLf & _
                                    "left join tbl_Categories DT on DT.CategoryId = Us.DepartmentID and DT.CategoryType='Department' " & vbLf & _
                                    "left join tbl_Categories DS on DS.CategoryId = US.DesignationID and DS.CategoryType='Designation' " & vbLf & _
                                    "left join tbl_Categories ML on ML.CategoryId = TR.MeetingLocation and ML.CategoryType='Meeting Location' " & vbLf & _
                                    "where TR.TranId=" & intRowid


            ' When no rows come back, the Else branch writes to the error log and nothing else is
            ' drawn. The outer border drawn earlier stays on the page.
            dvModule = clsFuncObj.GetDataset(strDataField).Tables(0).DefaultView
            If dvModule.Table.Rows.Count > 0 Then


                ' The logo is drawn only when the column holds bytes. It is placed at the top
                ' right, x = 10 + 560 - 90 = 480, y = 10, and scaled to 65 by 70.
                If IsDBNull(dvModule(0)("CompanyLogo")) <> True Then
                    arrImage = dvModule(0)("CompanyLogo")
                    mstream = New MemoryStream(arrImage)
                    Using imgLogo As System.Drawing.Image = System.Drawing.Bitmap.FromStream(mstream)
                        e.Graphics.DrawImage(imgLogo, nLeft + nCol1 - 90, nSpaceFromTop - 10, 65, 70)
                    End Using
                    mstream.Close()
                End If


                e.Graphics.DrawString(dvModule(0)("CompanyName").ToString(), fntTitle, Brushes.Black, New RectangleF(nLeft + 174, nSpaceFromTop - 5, nCol1 - 88, 15))
                e.Graphics.DrawString("VISITOR'S PASS", fntTitle, Brushes.Black, New RectangleF(nLeft + 210, nSpaceFromTop + 30, nCol1 - 88, 15))


                ' This is the base of the field grid: intRow = 85. Row n sits at 85 + 18n, so row
                ' 8 (Time In) is at 229 and row 11 (Note) is at 283.
                intRow = nSpaceFromTop + 65


                ' The colon goes at x = 100, and the value column starts 7 pixels to the right at
                ' x = 107. PrintField is given two coordinate pairs: one at x = 12 and one at x =
                ' 107.
                e.Graphics.DrawString(":", fntData, Brushes.Black, nLeft + 90, intRow)
                PrintField(GPID, Fields.PersonName, 4, dvModule(0)("VisitorName").ToString(), fntData, e, nLeft + 2, intRow, nLeft + 90 + 7, intRow, 400, 12, True)

                ' The photo is skipped when the column is null. It starts 2 pixels below the
                ' visitor name row, on the right.
                If IsDBNull(dvModule(0)("VisitorPhoto")) <> True Then
                    arrImage = dvModule(0)("VisitorPhoto")
                    mstream = New MemoryStream(arrImage)
                    Using imgPhoto As System.Drawing.Image = System.Drawing.Image.FromStream(mstream)
                        PrintField(GPID, Fields.VisitorPhoto, 2, imgPhoto, fntData, e, nLeft + nCol1 - intFieldLeft - 1, intRow + 2, nLeft + nCol1 - intFieldLeft - 20, intRow + 2, intFieldLeft, intColLeft, False, True)
                    End Using
                    ' The stream is closed only after PrintField has used the image built from it.
                    mstream.Close()
                End If

                e.Graphics.DrawString(":", fntData, Brushes.Black, nLeft + 90, intRow + (1 * nRowHeight))
                PrintField(GPID, Fields.Organization, 4, dvModule(0)("Organization").ToString(), fntData, e, nLeft + 2, intRow + (1 * nRowHeight), nLeft + 90 + 7, intRow + (1 * nRowHeight), 400, 12)

                Dim strcomma As String = ""
                ' A comma is used only when both parts are non-empty. For example, "12 Main St"
                ' and "Pune" give "12 Main St, Pune". An empty City gives "12 Main St " (a
                ' trailing space), and an empty Address gives " Pune".
                strcomma = IIf(dvModule(0)("Address").ToString() <> "" And dvModule(0)("City").ToString() <> "", ", ", " ")

                e.Graphics.DrawString(":", fntData, Brushes.Black, nLeft + 90, intRow + (2 * nRowHeight))
                ' The address box is 40 high, which covers rows 2 and 3. That is why the phone
                ' number moves down to row 4.
                PrintField(GPID, Fields.Address, 4, dvModule(0)("Address").ToString() & strcomma & dvModule(0)("City").ToString(), fntData, e, nLeft + 2, intRow + (2 * nRowHeight), nLeft + 90 + 7, intRow + (2 * nRowHeight), 400, 40)

                e.Graphics.DrawString(":", fntData, Brushes.Black, nLeft + 90, intRow + (4 * nRowHeight))
                PrintField(GPID, Fields.Telephone, 1, dvModule(0)("VisitorPhone").ToString(), fntData, e, nLeft + 2, intRow + (4 * nRowHeight), nLeft + 90 + 7, intRow + (4 * nRowHeight))

                e.Graphics.DrawString(":", fntData, Brushes.Black, nLeft + 90, intRow + (5 * nRowHeight))
                PrintField(GPID, Fields.ToMeet, 4, dvModule(0)("EmpToMeet").ToString, fntData, e, nLeft + 2, intRow + (5 * nRowHeight), nLeft + 90 + 7, intRow + (5 * nRowHeight))

                e.Graphics.DrawString(":", fntData, Brushes.Black, nLeft + 90, intRow + (6 * nRowHeight))
                PrintField(GPID, Fields.Department, 1, dvModule(0)("Department"), fntData, e, nLeft + 2, intRow + (6 * nRowHeight), nLeft + 90 + 7, intRow + (6 * nRowHeight))

                e.Graphics.DrawString(":", fntData, Brushes.Black, nLeft + 90, intRow + (7 * nRowHeight))
                PrintField(GPID, Fields.Purpose, 1, dvModule(0)("Purpose").ToString(), fntData, e, nLeft + 2, intRow + (7 * nRowHeight), nLeft + 90 + 7, intRow + (7 * nRowHeight))

                e.Graphics.DrawString("Time In", fntData, Brushes.Black, nLeft + 2, intRow + (8 * nRowHeight))
                e.Graphics.DrawString(":", fntData, Brushes.Black, nLeft + 90, intRow + (8 * nRowHeight))
                ' VisitDate and VisitTime are joined with a space and parsed by CDate. If the
                ' result cannot be parsed, an exception goes to the Catch. The "hh:mm tt" format is a
                ' 12-hour clock with AM/PM, so 14:30 prints as "02:30 PM".
                PrintField(GPID, Fields.TimeIn, 1, Format(CDate(dvModule(0)("VisitDate") & " " & dvModule(0)("VisitTime")), "hh:mm tt"), fntData, e, nLeft + 2, intRow + (8 * nRowHeight), nLeft + 90 + 7, intRow + (8 * nRowHeight), , -1, False, True)

                ' No value is printed after "Out Time", which leaves the space blank to be filled
                ' in by hand at x = 260.
                e.Graphics.DrawString("Out Time  : ", fntData, Brushes.Black, nLeft + 250, intRow + (8 * nRowHeight))
                e.Graphics.DrawString("Signature of Person Visited  :", fntData, Brushes.Black, nLeft + 2, intRow + (10 * nRowHeight))
                e.Graphics.DrawString("Note", fntData, Brushes.Black, nLeft + 2, intRow + (11 * nRowHeight))
                e.Graphics.DrawString(":", fntData, Brushes.Black, nLeft + 90, intRow + (11 * nRowHeight))
                ' The disclaimer wraps inside a box that is 472 wide and 40 high. That box takes
                ' up rows 11 and 12, just above the first banner rule.
                e.Graphics.DrawString("The Management does not hold any responsibility for any accident, or damage to the visitor or his property for any reason whatsoever.", fntData, Brushes.Black, New RectangleF(nLeft + 97, intRow + (11 * nRowHeight), nCol1 - 88, 40))

                'PASS TO RETURNED AT THE GATE WHILE LEAVING
                e.Graphics.DrawLine(Pens.Black, nLeft - 5, intRow + (13 * nRowHeight), nLeft + nCol1 - 15, intRow + (13 * nRowHeight))
                ' The banner sits between the rule at y = 85 + 234 = 319 and the one at y = 345.
                ' Its top is at 85 + 252 - 10 = 327.
                e.Graphics.DrawString("PASS TO RETURNED AT THE GATE WHILE LEAVING", fntTitle, Brushes.Black, New RectangleF(nLeft + 115, intRow + (14 * nRowHeight) - 10, nCol1 - 88, 15))
                e.Graphics.DrawLine(Pens.Black, nLeft - 5, intRow + (15 * nRowHeight) - 10, nLeft + nCol1 - 15, intRow + (15 * nRowHeight) - 10)

                'print outer border
                e.Graphics.DrawRectangle(Pens.Black, nMargin - 15, nLeft + Convert.ToInt32(nCol2 / 2), nCol1 - 10, Convert.ToInt32(nCol2 / 2) - 15)

                'print logo
                If File.Exists(Application.StartupPath & "\sterling.jpg") = True Then
                    ' This draws only if the file exists. The image fills the lower half, starting
                    ' at y = 10 + 397 + 10 = 417, at a size of 535 by 367.
                    Using imgLower As System.Drawing.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\sterling.jpg")
                        PrintField(GPID, 19, 2, imgLower, fntData, e, nLeft + 2, intRow + 2, nLeft + 2, nLeft + Convert.ToInt32(nCol2 / 2) + 10, nCol1 - 25, Convert.ToInt32(nCol2 / 2) - 30, False, True)
                    End Using
                End If

            Else 'IF NO RECORD FOR HEADER

                ' The log row records the server time, the user, the transaction id, fixed
                ' description texts and the first address the local host name resolves to. The
                ' user is not shown a message on this path.
                clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime.ToString("MM/dd/yyyy hh:mm tt") & "'," & myUserId & "," & intRowid & ",'Printing the Gate Pass Header','Data Reader Has no Rows','PrintGatePass Procedure','Check code for printing the Header in gate pass','" & Dns.GetHostByName(Dns.GetHostName).AddressList(0).ToString() & "')")

            End If

        Catch objException As Exception
            ' Any failure shows a message box, including a bad image byte array, a null date or a
            ' failed query. The page keeps whatever was already drawn. Single quotes in the
            ' message and stack trace are doubled so they fit inside the SQL string literals.
            MsgBox(objException.Message, MsgBoxStyle.Critical, strGlbApplicationName)
            clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime.ToString("MM/dd/yyyy hh:mm tt") & "'," & myUserId & "," & intRowid & ",'Printing the Gate Pass Header','" & Replace(objException.Message, "'", "''") & "','PrintGatePass Procedure','" & Replace(objException.StackTrace, "'", "''") & "','" & Dns.GetHostByName(Dns.GetHostName).AddressList(0).ToString() & "')")
        Finally
            fntData.Dispose()
            fntDataNew.Dispose()
            fntTitle.Dispose()
            sFormatInstruction.Dispose()
            sFormatInstructionRight.Dispose()
        End Try


    End Sub

#End Region


End Class
