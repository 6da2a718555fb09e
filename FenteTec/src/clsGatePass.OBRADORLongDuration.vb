Imports System.Data.SqlClient
Imports System.IO
Imports System.IO.Path
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Net
Imports System.DirectoryServices
Imports FenteTec.clsProcedures
Imports FenteTec.CommonClass
Imports FenteTec.clsMain
Imports FenteTec.clsFunctions
Imports FenteTec.clsDataGridview
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Runtime.InteropServices
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource
Imports System.Web


Partial Public Class clsGatePass

#Region "Variables"
#End Region

    ''' <summary>
    ''' Meant to be called from a PrintPage handler, since everything is drawn on e.Graphics at
    ''' fixed page coordinates; intRowid is the GatepassID the query filters on, and FormatId is
    ''' handed to every PrintField call together with a field number.
    ''' </summary>
    Public Sub Print_OBRADOR_LongDurationGP(ByVal intRowid As Integer, ByVal FormatId As Integer, ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByRef PrintDoc As System.Drawing.Printing.PrintDocument)
     
        '****************Variable Declaration **************
        Dim strSQLQuery, strMessage, strPrint, strIDCardNo As String
        Dim StrFormat As StringFormat
        Dim dtvGatepassIssue As DataView
        Dim dbfont, dbFontSmall, dbFontBold As Font
        Dim iStartY, intTmpY, iStartX, iBreadth, iHeight, iMargin, iLeft As Integer
        Dim iHeaderDetailLen As Integer
        ' The photo is drawn as a 100 by 100 box against the right edge of the card.
        Dim intPhotoWidth As Short = 100
        Dim intPhotoHeight As Short = 100
        Dim strGatePass, strPassWord As String
        '*********************Initializing Variables *****************
        Dim ImageStream As MemoryStream
        strPrint = ""

        dbfont = New Font("Arial", 8, FontStyle.Regular)
        dbFontSmall = New Font("Arial", 7, FontStyle.Regular)
        dbFontBold = New Font(dbfont, FontStyle.Bold)
        ' Layout units: iStartY 20 and iBreadth 10, so iHeight is 320 (used as the content width)
        ' and iMargin is 354 (used as the card height); iLeft 14 is the row spacing.
        iStartY = 20 'To store the Printed Y Coordinate
        iBreadth = 10 'Left Margin for the Print Such that the left and Right Margin is equal
        iHeight = 340 - (2 * iBreadth) 'Max Breadth for the table
        iMargin = 394 - (2 * iStartY) 'Defined for Library Card Print as 2 Cards in the page
        iLeft = 14
        Dim intvGetValue As Integer = 20

        dtvGatepassIssue = New DataView

        ' With the values above, the border is the rectangle at (5,5), 340 wide and 364 high;
        ' iStartY is used as X and iBreadth as Y here.
        e.Graphics.DrawRectangle(Pens.Black, iStartY - 15, iBreadth - 5, iHeight + 20, iMargin + 10)
        StrFormat = New StringFormat
        StrFormat.LineAlignment = StringAlignment.Near
        ' Centre alignment places text centred on the X it is drawn at, which is how the host name
        ' and designation are centred at X 170 (iBreadth + iHeight / 2).
        StrFormat.Alignment = StringAlignment.Center

        Dim strFormat2 As New StringFormat
        ' Far alignment makes text end at the X it is drawn at, so "(Security Sign.)" ends at X
        ' 325.
        strFormat2.Alignment = StringAlignment.Far

        '*********************Print Gatepass Header ****************************
        strMessage = ""
        Try
            '************Get the Print Data for the GatepassId****************
            strMessage = "Select PR.CompanyLogo,PR.CompanyName,PR.CompanyAddress,TR.GatepassID,TR.IssDate,TR.ValidFrom,TR.ValidUpto," & Chr(10) & _
                    "VM.VisitorPhoto,VM.VisitorName,VM.VisitorPhone,EX.ExtCompanyName as Organization,AD.ExtCompanyAddress as Address,Ad.ExtCompanyCity as City, " & Chr(10) & _
                    "AD.ExtCompanyPhone,TR.Purpose,CT.CategoryName as VisitType,PR.Instructions,US.EmpFullName as EmpToMeet,Isnull(DT.CategoryName,'') as Department ,TR.IssuedPassNo" & Chr(10) & _
                    ", DS.CategoryName as Designation, Remarks From tbl_Parameters PR,tbl_GatepassIssue TR left join tbl_categories CT on TR.VisitType = CT.CategoryId and CT.CategoryType = 'Visit Type' " & Chr(10) & _
                    "left join tbl_VisitorMaster VM on TR.VisitorId=VM.VisitorId " & Chr(10) & _
                    "left join tbl_ExternalCompany EX on EX.ExtCompanyId = TR.CompanyId " & Chr(10) & _
                    "left join tbl_CompanyAddresses AD on AD.ExtCompanyId  = TR.CompanyId and TR.CompanyAddId = AD.AddressId " & Chr(10) & _
                    "Left join tbl_Users US on TR.MainEmpToMeet = US.UserId " & Chr(10) & _
                    "left join tbl_Categories DT on DT.CategoryId = Us.DepartmentID and DT.CategoryType='Department' " & Chr(10) & _
                    "left join tbl_Categories DS on DS.CategoryId = US.DesignationID and DS.CategoryType='Designation' " & Chr(10) & _
                    "Where TR.GatepassID = " & intRowid
            ' tbl_Parameters is comma-joined with the pass row, so if it holds more than one row
            ' the result repeats and only the first row is read; the left joins mean visitor,
            ' company and host columns may come back as DBNull, which ToString turns into an empty
            ' string.
            dtvGatepassIssue = clsFuncObj.GetDataset(strMessage).Tables(0).DefaultView

            ' An empty result is not an exception, so it is logged separately in the Else branch
            ' below and nothing but the border is printed.
            If dtvGatepassIssue.Table.Rows.Count > 0 Then


                '******************Set the Variable values*****************
                intvGetValue = iStartY + 45

                ''*************To print only Detail First**********************
                e.Graphics.DrawString(":", dbfont, Brushes.Black, iBreadth + 95, intvGetValue)
                ' Header row at Y 65 (iStartY + 45); the colon at X 105 sits between the two X
                ' positions given to PrintField (12 and 110); with GatepassID 42 and IssuedPassNo
                ' 7 the text is "P42 - 7".
                PrintField(FormatId, Fields.GatePassNo, 1, "P" & dtvGatepassIssue(0)("GatepassID").ToString & " - " & dtvGatepassIssue(0)("IssuedPassNo").ToString, dbFontBold, e, iBreadth + 2, intvGetValue, iBreadth + 100, intvGetValue, 0, 0, True, False, 0, 0)

                e.Graphics.DrawString(":", dbfont, Brushes.Black, iBreadth + 210, intvGetValue)
                ' CDate throws on a null IssDate, which sends control to the outer Catch and stops
                ' the rest of the card.
                PrintField(FormatId, Fields.IssueDate, 1, Format(CDate(dtvGatepassIssue(0)("IssDate")), "dd/MM/yyyy"), dbFontBold, e, iBreadth + 160, intvGetValue, iBreadth + 215, intvGetValue, 0, 0, True, False, 0, 0)

                ' The rule runs from X 5 to X 345, matching the border's left and right edges, one
                ' row below the header (Y 79).
                e.Graphics.DrawLine(Pens.Black, iBreadth - 5, intvGetValue + 1 * iLeft, iBreadth + iHeight + 15, intvGetValue + 1 * iLeft)

                ' Next block starts 17 below the header row (one row plus a 3 pixel gap).
                intvGetValue += ((1 * iLeft) + 3)

                e.Graphics.DrawString(":", dbfont, Brushes.Black, iBreadth + 95, intvGetValue)
                PrintField(FormatId, Fields.PersonName, 4, dtvGatepassIssue(0)("VisitorName").ToString, dbFontBold, e, iBreadth + 2, intvGetValue, iBreadth + 100, intvGetValue, 125, 12, True, False, 0, 0)

                If Not IsDBNull(dtvGatepassIssue(0)("VisitorPhoto")) Then
                    Dim bytes As Byte() = DirectCast(dtvGatepassIssue(0)("VisitorPhoto"), Byte())
                    ImageStream = New MemoryStream(bytes)
                    ' The photo's left edge is X 235 (10 + 320 - 100 + 5), so it ends at X 335
                    ' inside the border and shares rows with the name, organization and address.
                    Dim imgPhoto As Image = Image.FromStream(ImageStream)
                    PrintField(FormatId, Fields.VisitorPhoto, 2, imgPhoto, dbfont, e, iBreadth + iHeight - intPhotoWidth + 5, intvGetValue + 2, iBreadth + iHeight - intPhotoWidth + 5, intvGetValue + 2, intPhotoWidth, intPhotoHeight, False, True, 0, 0)
                    imgPhoto.Dispose()
                    ' The stream is closed only after PrintField returns, because an Image created
                    ' from a stream needs that stream open while it is drawn.
                    ImageStream.Close()
                End If

                e.Graphics.DrawString(":", dbfont, Brushes.Black, iBreadth + 95, intvGetValue + 1 * iLeft)
                PrintField(FormatId, Fields.Organization, 4, dtvGatepassIssue(0)("Organization").ToString, dbFontBold, e, iBreadth + 2, intvGetValue + 1 * iLeft, iBreadth + 100, intvGetValue + 1 * iLeft, 125, 12, True, False, 0, 0)

                Dim CommaSepration As String = ""
                ' The comma goes in only when both parts are present, so "Plot 5" and "Town" give
                ' "Plot 5, Town", while a missing part leaves just a single space.
                CommaSepration = IIf(dtvGatepassIssue(0)("Address").ToString <> "" And dtvGatepassIssue(0)("City").ToString <> "", ", ", " ")

                e.Graphics.DrawString(":", dbfont, Brushes.Black, iBreadth + 95, intvGetValue + 2 * iLeft)
                ' The address box is 55 high, letting a long address wrap over several lines
                ' beside the photo.
                PrintField(FormatId, Fields.Address, 4, dtvGatepassIssue(0)("Address").ToString & CommaSepration & dtvGatepassIssue(0)("City").ToString, dbfont, e, iBreadth + 2, intvGetValue + 2 * iLeft, iBreadth + 100, intvGetValue + 2 * iLeft, 125, 55, True, False, 0, 0)

                ' Skips 82 (3 rows plus 40) to clear the wrapped address block and the bottom of
                ' the photo.
                intvGetValue += (3 * iLeft + 40)

                e.Graphics.DrawString(":", dbfont, Brushes.Black, iBreadth + 95, intvGetValue)
                PrintField(FormatId, Fields.Telephone, 1, dtvGatepassIssue(0)("ExtCompanyPhone").ToString, dbfont, e, iBreadth + 2, intvGetValue, iBreadth + 100, intvGetValue, 0, 0, True, False, 0, 0)

                e.Graphics.DrawString(":", dbfont, Brushes.Black, iBreadth + 95, intvGetValue + 1 * iLeft)
                PrintField(FormatId, Fields.VisitType, 1, dtvGatepassIssue(0)("VisitType").ToString, dbfont, e, iBreadth + 2, intvGetValue + 1 * iLeft, iBreadth + 100, intvGetValue + 1 * iLeft, 0, 0, True, False, 0, 0)

                e.Graphics.DrawLine(Pens.Black, iBreadth - 5, intvGetValue + 2 * iLeft, (iBreadth) + iHeight + 15, (intvGetValue + 2 * iLeft))


                intvGetValue = intvGetValue + (2 * iLeft) + 3
                e.Graphics.DrawString(":", dbfont, Brushes.Black, iBreadth + 95, intvGetValue)
                PrintField(FormatId, Fields.ToMeet, 1, dtvGatepassIssue(0)("EmpToMeet").ToString, dbFontBold, e, iBreadth + 2, intvGetValue, iBreadth + 100, intvGetValue, 0, 0, True, False, 0, 0)

                e.Graphics.DrawString(":", dbfont, Brushes.Black, iBreadth + 95, intvGetValue + 1 * iLeft)
                ' Department cannot be DBNull because the query wraps it in Isnull(..., '').
                PrintField(FormatId, Fields.Department, 1, dtvGatepassIssue(0)("Department"), dbfont, e, iBreadth + 2, intvGetValue + 1 * iLeft, iBreadth + 100, intvGetValue + 1 * iLeft, 0, 0, True, False, 0, 0)

                
                e.Graphics.DrawString(":", dbfont, Brushes.Black, iBreadth + 95, intvGetValue + 2 * iLeft)
                PrintField(FormatId, Fields.Purpose, 1, dtvGatepassIssue(0)("Purpose").ToString, dbfont, e, iBreadth + 2, intvGetValue + 2 * iLeft, iBreadth + 100, intvGetValue + 2 * iLeft, 0, 0, True, False, 0, 0)

                e.Graphics.DrawString("Pass Validity", dbfont, Brushes.Black, iBreadth + 2, intvGetValue + 3 * iLeft)
                e.Graphics.DrawString(":", dbfont, Brushes.Black, iBreadth + 95, intvGetValue + 3 * iLeft)
                ' Field number 3 is reused here for the validity range, and the "Pass Validity"
                ' label is drawn directly just above instead of through PrintField.
                PrintField(FormatId, 3, 1, "From " & Format(dtvGatepassIssue(0)("ValidFrom"), "dd/MM/yyyy") & "  To " & Format(dtvGatepassIssue(0)("ValidUpto"), "dd/MM/yyyy"), dbfont, e, iBreadth + 2, intvGetValue + 3 * iLeft, iBreadth + 100, intvGetValue + 3 * iLeft, 0, 0, False, False, 0, 0)

                e.Graphics.DrawLine(Pens.Black, iBreadth - 5, intvGetValue + 4 * iLeft, iBreadth + iHeight + 15, intvGetValue + 4 * iLeft)

                ' Moves down 61 (4 rows plus 5) past the validity row and its rule.
                intvGetValue = intvGetValue + (4 * iLeft + 5)

                Dim remark As String = dtvGatepassIssue(0)("Remarks").ToString()
                Dim HelmetNo, BoxNo As String
                HelmetNo = ""
                BoxNo = ""
                ' Matching is done on a lower-cased copy, but Substring cuts the original text, so
                ' the numbers keep their original casing.
                Try
                    If remark.ToLower.Contains("helmet no. :") Then
                        ' Assumes the label starts the remark, since "helmet no. :" is 12
                        ' characters; for "Helmet No. : H12 Box No. : B7" the next label is at
                        ' index 17, so Substring(12, 5) gives " H12 ", trimmed to "H12".
                        HelmetNo = remark.Substring(12, If(remark.ToLower.IndexOf("box no.") < 0, remark.Length, remark.ToLower.IndexOf("box no.")) - 12).Trim
                    End If

                    If remark.ToLower.Contains("helmet no.:") Then
                        HelmetNo = remark.Substring(11, If(remark.ToLower.IndexOf("box no.") < 0, remark.Length, remark.ToLower.IndexOf("box no.")) - 11)
                    End If

                    If remark.ToLower.Contains("box no. :") Then
                        ' Takes everything after "box no. :" to the end; in the example above that
                        ' is index 26 for 3 characters, " B7", trimmed to "B7".
                        BoxNo = remark.Substring(remark.ToLower.IndexOf("box no. :") + 9, remark.Length - remark.ToLower.IndexOf("box no. :") - 9).Trim
                    End If

                    If remark.ToLower.Contains("box no.:") Then
                        BoxNo = remark.Substring(remark.ToLower.IndexOf("box no.:") + 8, remark.Length - remark.ToLower.IndexOf("box no.:") - 8).Trim
                    End If
                Catch ex As Exception

                End Try
                e.Graphics.DrawString("Helmet No. : ", dbfont, Brushes.Black, iBreadth + 2, intvGetValue)
                e.Graphics.DrawString(HelmetNo, dbfont, Brushes.Black, iBreadth + 67, intvGetValue)
                e.Graphics.DrawString("Camera Mobile Box No. : ", dbfont, Brushes.Black, iBreadth + 130, intvGetValue)
                e.Graphics.DrawString(BoxNo, dbfont, Brushes.Black, iBreadth + 258, intvGetValue)
                e.Graphics.DrawLine(Pens.Black, iBreadth - 5, intvGetValue + 1 * iLeft, iBreadth + iHeight + 15, intvGetValue + 1 * iLeft)

                ' Moves down 38 (2 rows plus 10), leaving blank space above the captions for
                ' handwritten signatures.
                intvGetValue = intvGetValue + (2 * iLeft + 10)

                PrintField(FormatId, Fields.Visitorsign, 1, "(Visitor Sign.)", dbfont, e, iBreadth + 2, intvGetValue + iLeft, iBreadth + 2, intvGetValue + iLeft - 7, 0, 0, False, False, 0, 0)

                ' The host's name is centred under the middle signature space, between the visitor
                ' caption on the left and the security caption on the right.
                e.Graphics.DrawString("(" & dtvGatepassIssue(0)("EmpToMeet") & ")", dbfont, Brushes.Black, (iBreadth) + (iHeight / 2), intvGetValue + iLeft - 7, StrFormat)

                e.Graphics.DrawString("(Security Sign.)", dbfont, Brushes.Black, iBreadth + iHeight - 5, intvGetValue + iLeft - 7, strFormat2)

                ' Designation followed by " , " is shown only when it is not null, and the line is
                ' drawn in the 7 point font under the host name.
                e.Graphics.DrawString(IIf(IsDBNull(dtvGatepassIssue(0)("Designation")), "", dtvGatepassIssue(0)("Designation") & " , ") & dtvGatepassIssue(0)("Department"), dbFontSmall, Brushes.Black, iBreadth + (iHeight / 2), intvGetValue + iLeft + 3, StrFormat)

                e.Graphics.DrawLine(Pens.Black, iBreadth - 5, intvGetValue + 2 * iLeft, iBreadth + iHeight + 15, intvGetValue + 2 * iLeft)

                intvGetValue += (2 * iLeft) + 5

                strGatePass = dtvGatepassIssue(0)("GatepassID").ToString
                ' The ID is padded to five digits and framed by asterisks, so ID 42 with pass
                ' number 7 becomes "*P00042 - 7*", unlike the unpadded header text.
                strGatePass = "*P" & strGatePass.PadLeft(5, "0"c) & " - " & dtvGatepassIssue(0)("IssuedPassNo").ToString & "*"

                ' The barcode's second X is CInt(10 + (160 - 90)) = 80, drawn 5 below the current
                ' row.
                PrintField(FormatId, Fields.Barcode, 3, strGatePass, dbFontSmall, e, iBreadth + 2, intvGetValue, CInt(iBreadth + (iHeight / 2 - 90)), intvGetValue + 5, 0, 0, False, True, 0, 0)

                dtvGatepassIssue.Dispose()
            Else
                ' Logs server time, the current user, the pass ID, fixed text describing the empty
                ' result, and the first address of the local host; all values are concatenated
                ' into the SQL text.
                Me.clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime().ToString("MM/dd/yyyy hh:mm tt") & "'," & _
                            SMGLib.myUserId & "," & intRowid & ",'Printing the Gate Pass Header','Data Reader Has no Rows','PrintGatePass Procedure','" & _
                            "Check code for printing the Header in gate pass','" & System.Net.Dns.GetHostByName(System.Net.Dns.GetHostName).AddressList(0).ToString() & "')")

            End If
        Catch ex As System.Exception
            ' The message box is shown before the log insert, so the user sees the error even if
            ' logging itself fails.
            MsgBox(ex.Message, MsgBoxStyle.Critical, SMGLib.strGlbApplicationName)
            ' Apostrophes in the exception message and stack trace are doubled so they stay inside
            ' their SQL string literals.
            Me.clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime().ToString("MM/dd/yyyy hh:mm tt") & "'," & _
                            SMGLib.myUserId & "," & intRowid & ",'Printing the Gate Pass Header','" & Replace(ex.Message, "'", "''") & "','PrintGatePass Procedure','" & _
                            Replace(ex.StackTrace, "'", "''") & "','" & System.Net.Dns.GetHostByName(System.Net.Dns.GetHostName).AddressList(0).ToString() & "')")
        Finally
            dbFontBold.Dispose()
            dbFontSmall.Dispose()
            dbfont.Dispose()
            StrFormat.Dispose()
            strFormat2.Dispose()
        End Try
    End Sub

End Class
