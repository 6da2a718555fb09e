Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Net
Imports System.DirectoryServices
Imports System.Drawing.Printing
Imports FenteTec.clsGlobal
Imports FenteTec.ControlClass
Imports FenteTec.MailNotification

Partial Public Class clsGatePass

    ''' <summary>
    ''' Draws one pass card onto e.Graphics for the pass whose GatepassID equals intRowid, handing
    ''' FormatId to every PrintField call; all output is placed by absolute pixel offsets that grow
    ''' Y row by row from the top of the card.
    ''' </summary>
    Public Sub Print_QUAVILOR_LongDurationGP(ByVal intRowid As Integer, ByVal FormatId As Integer, ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByRef PrintDoc As System.Drawing.Printing.PrintDocument)
        Dim strSql As String = ""
        Dim objReader As System.Data.DataView
        Dim printFont As New System.Drawing.Font("Arial", 8, System.Drawing.FontStyle.Regular)
        Dim printFontSmall As New System.Drawing.Font("Arial", 7, System.Drawing.FontStyle.Regular)
        Dim startX As Integer = 20
        Dim startY As Integer = 10
        Dim Offset As Integer = 15
        Dim fmt As StringFormat
        Dim fmtRight As StringFormat
        ' Gives pageHeight 394 - 40 = 354 and pageWidth 340 - 20 = 320; note startX feeds the
        ' height and startY the width, and later horizontal positions are all built from startY.
        Dim pageHeight As Integer = 394 - (2 * startX)
        Dim pageWidth As Integer = 340 - (2 * startY)
        ' Frames the card from (5, 5) with size 340 x 364, so its right edge at x 345 matches the
        ' divider lines, which run from x 5 to startY + pageWidth + 15 = 345.
        e.Graphics.DrawRectangle(New Pen(Brushes.Black), startX - 15, startY - 5, pageWidth + 20, pageHeight + 10)
        Dim Y As Integer = 20
        Dim width As Int16 = 100
        Dim height As Int16 = 100
        objReader = New DataView

        ' fmt centres text on its x point and fmtRight ends text at its x point; both are used
        ' only for the signature captions.
        fmt = New StringFormat()
        fmt.LineAlignment = StringAlignment.Near
        fmt.Alignment = StringAlignment.Center
        fmtRight = New StringFormat()
        fmtRight.Alignment = StringAlignment.Far

        Dim strTemp As String = ""
        Try
            ' intRowid is concatenated straight into the WHERE clause; tbl_Parameters is
            ' comma-joined without a condition, so each of its rows is paired with the pass, and
            ' only row 0 of the result is ever read.
            strTemp = "Select PR.CompanyLogo,PR.CompanyName,PR.CompanyAddress,TR.GatepassID,TR.IssDate,TR.ValidFrom,TR.ValidUpto," & vbLf & _
                      "VM.VisitorPhoto,VM.VisitorName,VM.VisitorPhone,EX.ExtCompanyName as Organization,AD.ExtCompanyAddress as Address,Ad.ExtCompanyCity as City, " & vbLf & _
                      "AD.ExtCompanyPhone,TR.Purpose,CT.CategoryName as VisitType,PR.Instructions,US.EmpFullName as EmpToMeet,Isnull(DT.CategoryName,'') as Department ,TR.IssuedPassNo" & vbLf & _
                      ", DS.CategoryName as Designation, Remarks" & _
                      " From tbl_Parameters PR,tbl_GatepassIssue TR left join tbl_categories CT on TR.VisitType = CT.CategoryId and CT.CategoryType = 'Visit Type' " & vbLf & _
                      "left join tbl_VisitorMaster VM on TR.VisitorId=VM.VisitorId " & vbLf & _
                      "left join tbl_ExternalCompany EX on EX.ExtCompanyId = TR.CompanyId " & vbLf & _
                      "left join tbl_CompanyAddresses AD on AD.ExtCompanyId  = TR.CompanyId and TR.CompanyAddId = AD.AddressId " & vbLf & _
                      "Left join tbl_Users US on TR.MainEmpToMeet = US.UserId " & vbLf & _
                      "left join tbl_Categories DT on DT.CategoryId = Us.DepartmentID and DT.CategoryType='Department' " & vbLf & _
                      "left join tbl_Categories DS on DS.CategoryId = US.DesignationID and DS.CategoryType='Designation' " & vbLf & _
                      "Where TR.GatepassID = " & intRowid
            objReader = clsFuncObj.GetDataset(strTemp).Tables(0).DefaultView
            ' With no matching pass, nothing but the border is drawn and a row is written to the
            ' error log instead.
            If objReader.Table.Rows.Count > 0 Then
                ' The first row starts at 20 + 45 = 65; labels go at x 12, the colon at x 95 and
                ' values at x 100, while the issue date on the same row sits at 170 and 225 with
                ' its colon at 220.
                Y = startX + 45

                e.Graphics.DrawString(":", printFont, System.Drawing.Brushes.Black, startY + 85, Y)
                PrintField(FormatId, Fields.GatePassNo, 1, "P" & objReader(0).Item("GatepassID").ToString() & " - " & objReader(0).Item("IssuedPassNo").ToString, New Font(printFont, FontStyle.Bold), e, startY + 2, Y, startY + 90, Y)
                e.Graphics.DrawString(":", printFont, System.Drawing.Brushes.Black, startY + 210, Y)
                ' CDate throws on a null IssDate, which sends control to the Catch block and
                ' leaves the card partly drawn.
                PrintField(FormatId, Fields.IssueDate, 1, Format(CDate(objReader(0).Item("IssDate")), "dd/MM/yyyy HH:mm"), New Font(printFont, FontStyle.Bold), e, startY + 160, Y, startY + 215, Y)

                e.Graphics.DrawLine(New Pen(Brushes.Black), startY - 5, Y + (1 * Offset), startY + pageWidth + 15, Y + (1 * Offset))

                ' Moves below the divider: 65 + 15 + 3 = 83.
                Y = Y + (1 * Offset) + 3

                e.Graphics.DrawString(":", printFont, System.Drawing.Brushes.Black, startY + 85, Y)
                PrintField(FormatId, Fields.PersonName, 4, objReader(0).Item("VisitorName").ToString(), New Font(printFont, FontStyle.Bold), e, startY + 2, Y, startY + 90, Y, 125, 12)

                If Not IsDBNull(objReader(0).Item("VisitorPhoto")) Then
                    Dim VisitorImage As Byte() = objReader(0).Item("VisitorPhoto")
                    Dim ms As New MemoryStream(VisitorImage)
                    ' The photo box is 100 x 100 at x 10 + 320 - 100 - 1 = 229, reaching x 329,
                    ' and from y 85 to 185, so it sits beside the visitor, organisation and
                    ' address rows; the stream is closed once PrintField returns.
                    Dim VisitorPic As System.Drawing.Image = System.Drawing.Image.FromStream(ms)
                    PrintField(FormatId, Fields.VisitorPhoto, 2, VisitorPic, printFont, e, startY + pageWidth - width - 1, Y + 2, startY + pageWidth - width - 2, Y + 2, width, height, False, True)
                    VisitorPic.Dispose()
                    ms.Close()
                End If

                e.Graphics.DrawString(":", printFont, System.Drawing.Brushes.Black, startY + 85, Y + (1 * Offset))
                PrintField(FormatId, Fields.Organization, 4, objReader(0).Item("Organization").ToString(), New Font(printFont, FontStyle.Bold), e, startY + 2, Y + (1 * Offset), startY + 90, Y + (1 * Offset), 125, 12)

                Dim strComma As String = ""
                ' The comma is used only when both parts are non-empty: Address "A" and City "B"
                ' give "A, B", while Address "A" with an empty City gives "A " with a trailing
                ' space.
                strComma = IIf(objReader(0).Item("Address").ToString <> "" And objReader(0).Item("City").ToString <> "", ", ", " ")
                e.Graphics.DrawString(":", printFont, System.Drawing.Brushes.Black, startY + 85, Y + (2 * Offset))
                ' The address value is given a 125 x 55 area so it can wrap over several lines,
                ' which is why the next step adds 40 extra pixels.
                PrintField(FormatId, Fields.Address, 4, objReader(0).Item("Address").ToString() & strComma & objReader(0).Item("City").ToString(), printFont, e, startY + 2, Y + (2 * Offset), startY + 90, Y + (2 * Offset), 125, 55)

                ' 83 + 45 + 40 = 168 skips past the three rows, the address block and the bottom
                ' of the photo at 185 minus its overlap.
                Y = Y + (3 * Offset) + 40

                e.Graphics.DrawString(":", printFont, System.Drawing.Brushes.Black, startY + 85, Y)
                PrintField(FormatId, Fields.Telephone, 1, objReader(0).Item("ExtCompanyPhone").ToString(), printFont, e, startY + 2, Y, startY + 90, Y)
                e.Graphics.DrawString(":", printFont, System.Drawing.Brushes.Black, startY + 85, Y + (1 * Offset))
                PrintField(FormatId, Fields.VisitType, 1, objReader(0).Item("VisitType").ToString(), printFont, e, startY + 2, Y + (1 * Offset), startY + 90, Y + (1 * Offset))

                e.Graphics.DrawLine(New Pen(Brushes.Black), startY - 5, Y + (2 * Offset), startY + pageWidth + 15, Y + (2 * Offset))

                ' 168 + 30 + 3 = 201 starts the host section below the second divider.
                Y = Y + (2 * Offset) + 3

                e.Graphics.DrawString(":", printFont, System.Drawing.Brushes.Black, startY + 85, Y)
                PrintField(FormatId, Fields.ToMeet, 1, objReader(0).Item("EmpToMeet").ToString, New Font(printFont, FontStyle.Bold), e, startY + 2, Y, startY + 90, Y)
                e.Graphics.DrawString(":", printFont, System.Drawing.Brushes.Black, startY + 85, Y + (1 * Offset))
                PrintField(FormatId, Fields.Department, 1, objReader(0).Item("Department"), printFont, e, startY + 2, Y + (1 * Offset), startY + 90, Y + (1 * Offset))
                e.Graphics.DrawString(":", printFont, System.Drawing.Brushes.Black, startY + 85, Y + (2 * Offset))
                PrintField(FormatId, Fields.Purpose, 1, objReader(0).Item("Purpose").ToString(), printFont, e, startY + 2, Y + (2 * Offset), startY + 90, Y + (2 * Offset))
                ' The validity row prints its own label here, while its PrintField call below gets
                ' 0, 0 and False.
                e.Graphics.DrawString("Pass Validity", printFont, System.Drawing.Brushes.Black, startY + 2, Y + (3 * Offset))

                e.Graphics.DrawString(":", printFont, System.Drawing.Brushes.Black, startY + 85, Y + (3 * Offset))
                PrintField(FormatId, 3, 1, "From " & Format((objReader(0).Item("ValidFrom")), "dd/MM/yyyy") & "  To " & Format(objReader(0).Item("ValidUpto"), "dd/MM/yyyy"), printFont, e, startY + 2, Y + (3 * Offset), startY + 90, Y + (3 * Offset), 0, 0, False)

                e.Graphics.DrawLine(New Pen(Brushes.Black), startY - 5, Y + (4 * Offset), startY + pageWidth + 15, Y + (4 * Offset))
                ' The two steps together add 60 + 5 + 30 - 5 = 90, so from Y 201 the signature
                ' band starts at 291 and leaves blank space above it for signing.
                Y = Y + (4 * Offset) + 5
                Y = Y + (2 * Offset) - 5

                PrintField(FormatId, Fields.Visitorsign, 1, "(Visitor Sign.)", printFont, e, startY + 2, Y + Offset, startY + 2, (Y + Offset) - 7, 0, 0, False)
                ' The host's name is centred at 10 + 160 = 170, between the visitor caption on the
                ' left and the security caption, which ends at 10 + 320 - 5 = 325.
                e.Graphics.DrawString("(" & objReader(0).Item("EmpToMeet") & ")", printFont, System.Drawing.Brushes.Black, startY + (pageWidth / 2), (Y + Offset) - 7, fmt)
                e.Graphics.DrawString("(Security Sign.)", printFont, System.Drawing.Brushes.Black, startY + pageWidth - 5, (Y + Offset) - 7, fmtRight)
                ' A null Designation prints only the department; otherwise the text reads
                ' "Designation , Department" in the 7 pt font, 10 pixels below the name.
                e.Graphics.DrawString(IIf(IsDBNull(objReader(0).Item("Designation")), "", objReader(0).Item("Designation") & " , ") & objReader(0).Item("Department"), printFontSmall, System.Drawing.Brushes.Black, startY + (pageWidth / 2), (Y + Offset) + 3, fmt)
                e.Graphics.DrawLine(New Pen(Brushes.Black), startY - 5, Y + (2 * Offset), startY + pageWidth + 15, Y + (2 * Offset))

                ' 291 + 30 + 7 = 328 places the coded pass number below the last divider.
                Y = Y + (2 * Offset) + 7

                Dim strPass As String = ""
                strPass = objReader(0).Item("GatepassID").ToString
                ' The ID is zero-padded to five digits and framed with asterisks: GatepassID 42
                ' with IssuedPassNo 7 gives "*P00042 - 7*", and IDs of five or more digits are
                ' left as they are.
                strPass = "*P" & strPass.PadLeft(5, "0") & " - " & objReader(0).Item("IssuedPassNo").ToString & "*"
                PrintField(FormatId, Fields.Barcode, 3, strPass, New Font("Arial", 7, System.Drawing.FontStyle.Regular), e, startY + 2, Y, startY + ((pageWidth / 2) - 90), Y, 0, 0, False, True)

                ' The view is disposed only on the success path.
                objReader.Dispose()
            Else
                ' The log row records server time, the current user id, intRowid, fixed context
                ' strings and the first address the DNS lookup returns for the local host name.
                clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime.ToString("MM/dd/yyyy hh:mm tt") & "'," & CALVAVEXLib.myUserId & "," & intRowid & ",'" & "Printing the Gate Pass Header" & "','" & "Data Reader Has no Rows" & "','" & "PrintGatePass Procedure" & "','" & "Check code for printing the Header in gate pass" & "','" & Dns.GetHostByName(Dns.GetHostName).AddressList(0).ToString & "')")
            End If
        Catch ex As Exception
            ' The message box blocks printing until it is closed, and only then is the failure
            ' logged.
            MsgBox(ex.Message, MsgBoxStyle.Critical, CALVAVEXLib.strGlbApplicationName)
            ' Single quotes in the message and stack trace are doubled so that they stay inside
            ' their SQL string literals.
            clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime.ToString("MM/dd/yyyy hh:mm tt") & "'," & CALVAVEXLib.myUserId & "," & intRowid & ",'" & "Printing the Gate Pass Header" & "','" & Replace(ex.Message, "'", "''") & "','" & "PrintGatePass Procedure" & "','" & Replace(ex.StackTrace, "'", "''") & "','" & Dns.GetHostByName(Dns.GetHostName).AddressList(0).ToString & "')")
        End Try

    End Sub

End Class
