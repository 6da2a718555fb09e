Option Strict Off
Option Explicit On
Imports System.Data.SqlClient
Partial Public Class clsGatePass

    ''' <summary>
    ''' Draws onto e.Graphics only. The card layout uses intRowid alone, which is the TranId of the
    ''' visit to print.
    ''' </summary>
    Public Sub Print_EI1_MGR_3X2inch_NEw(ByVal intRowid As Integer, ByVal GPID As Integer, ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByRef PrintDoc As System.Drawing.Printing.PrintDocument)
        Dim dawname As String = ""
        Dim fr_int_normal As Drawing.Font = New Font("Arial", 12, FontStyle.Regular)

        Dim fr_int_Tiny As Drawing.Font = New Font("Calibri", 14, FontStyle.Regular)
        Dim fr_int_bold As Drawing.Font = New Font("Calibri", 16, FontStyle.Bold)
        Dim intMarginTop As Integer = 0
        Dim intMarginLeft As Integer = 0
        Dim PicRectWidth As Single = 0
        Dim PicRectHeight As Single = 0
        Dim PicMarginTop As Single = 0
        Dim PicMarginLeft As Single = 0
        ' These two names are swapped in use: 306 is the card's width and 212 is its height.
        Dim intRectWidth As Integer = 212
        Dim intRectHeight As Integer = 306
        Dim intRectBarcodeHt As Integer = 15
        Dim PicWidth As Integer = 20
        Dim PicHeight As Short = 95
        Dim intBarcodeWidth As Short = 100
        Dim intFontHt As Integer = 25
        Dim strVisitType As String

        Dim intLineSpace As Integer = 10
        Dim intLineWidth As Integer = 240

        Dim dsDetails As DataView = New DataView

        ' Draws the border from (0,0), 306 wide and 212 high.
        e.Graphics.DrawRectangle(New Pen(Brushes.Black), intMarginLeft, intMarginTop, intRectHeight, intRectWidth)

        Dim strFormat As StringFormat
        strFormat = New StringFormat()
        strFormat.LineAlignment = StringAlignment.Near
        ' With Center alignment, the x passed to DrawString is the horizontal centre of the text,
        ' not its left edge.
        strFormat.Alignment = StringAlignment.Center

        Dim strFormatName As New StringFormat()
        strFormatName.Alignment = StringAlignment.Far
        Dim strQuery As String = ""
        Dim strCompany As String = ""
        Try

            ' tbl_Parameters is comma-joined with no condition, so the company fields repeat on
            ' every row. Left joins keep the visit row even when related records are missing, and
            ' Department and MeetingLocation become '' when absent. Only row 0 is ever read.
            strQuery = "Select PR.CompanyLogo,PR.CompanyName,PR.CompanyAddress,PR.CompanyPhone,US.ExtNo,TR.PersonsAccompanying,TR.TranId,TR.TokenNo,TR.VisitDate,TR.InTime,TR.VisitTime,
VM.VisitorPhoto,VM.VisitorName,VM.VisitorPhone,EX.ExtCompanyName as Organization,AD.ExtCompanyAddress as Address,Ad.ExtCompanyCity as City, 
VM.VisitorPhone as [ExtCompanyPhone], TR.ExpectedDuration,TR.Purpose,TS.VehicleDetails,CT.CategoryName as VisitType,TS.MaterialWithVisitor,PR.Instructions, 
US.EmpFullName as EmpToMeet,Isnull(DT.CategoryName,'') as Department,Isnull(ML.CategoryName,'') as MeetingLocation 
, DS.CategoryName as Designation, Remarks , TR.PersonsAccompanying From tbl_Parameters PR,tbl_Transaction TR  left join tbl_categories CT on TR.VisitTypeID = CT.CategoryId and CT.CategoryType = 'Visit Type' 
left join tbl_VisitorMaster VM on TR.VisitorId=VM.VisitorId 
left join tbl_ExternalCompany EX on EX.ExtCompanyId = TR.VisitorCompanyId 
left join tbl_CompanyAddresses AD on AD.ExtCompanyId  = TR.VisitorCompanyId and TR.VisitorCompanyAddressId = AD.AddressId 
left join tbl_Transactionsub TS on TR.TranId = TS.TranId 
Left join tbl_Users US on TR.MainEmpToMeetId = US.UserId 
left join tbl_Categories DT on DT.CategoryId = Us.DepartmentID and DT.CategoryType='Department' 
left join tbl_Categories DS on DS.CategoryId = US.DesignationID and DS.CategoryType='Designation' 
left join tbl_Categories ML on ML.CategoryId = TR.MeetingLocation and ML.CategoryType='Meeting Location' 
where TR.TranId=" & intRowid

            dsDetails = clsFuncObj.GetDataset(strQuery).Tables(0).DefaultView
            ' With no row for this TranId, nothing beyond the border is drawn and the case is
            ' logged.
            If dsDetails.Table.Rows.Count > 0 Then


                PicMarginTop = intMarginTop + 3.7795
                PicMarginLeft = intMarginLeft + 3.7795
                PicRectWidth = 56.6925
                PicRectHeight = 56.6925

                ' A null logo is skipped. Otherwise it is drawn as a 56.6925 square, 3.7795 in
                ' from the top-left corner.
                If Not IsDBNull(dsDetails(0)("CompanyLogo")) Then
                    Dim LogoData As Byte() = CType(dsDetails(0)("CompanyLogo"), Byte())
                    Using Logo_Streaming_Data As New System.IO.MemoryStream(LogoData), LogoImage As System.Drawing.Image = System.Drawing.Image.FromStream(Logo_Streaming_Data)
                        e.Graphics.DrawImage(LogoImage, PicMarginLeft, PicMarginTop, PicRectHeight, PicRectWidth)
                    End Using
                End If

                PicMarginLeft = intMarginLeft + 10
                PicRectHeight = 306.1395

                ' Cut to 30 characters. The text then wraps inside a box at x=60, y=13.7795 that
                ' is 306.1395 wide and 56.6925 high.
                If dsDetails(0)("CompanyName").ToString.Length > 30 Then
                    strCompany = dsDetails(0)("CompanyName").ToString.Substring(0, 30)
                Else
                    strCompany = dsDetails(0)("CompanyName").ToString
                End If

                e.Graphics.DrawString(strCompany, fr_int_bold, Brushes.Black, New Drawing.RectangleF(PicMarginLeft + 50, PicMarginTop + 10, PicRectHeight, PicRectWidth))

                ' Gives y = 2*25 = 50 and x = 306/2 = 153, so the name is centred across the card.
                PicMarginTop = intMarginTop + 2 * intFontHt
                PicMarginLeft = (intMarginLeft + intRectHeight) / 2

                ' Cut to 19 characters so that the bold line fits the card.
                If dsDetails(0)("VisitorName").ToString.Length > 19 Then
                    e.Graphics.DrawString(dsDetails(0)("VisitorName").ToString.Substring(0, 19), fr_int_bold, Brushes.Black, PicMarginLeft, PicMarginTop, strFormat)
                Else
                    e.Graphics.DrawString(dsDetails(0)("VisitorName").ToString, fr_int_bold, Brushes.Black, PicMarginLeft, PicMarginTop, strFormat)
                End If

                PicRectWidth = 113.385
                PicRectHeight = 113.385

                ' Gives y = 212 - 113.385 = 98.615, so the host's line lines up with the top of
                ' the photo box.
                PicMarginTop = intMarginTop + intRectWidth - PicRectWidth
                PicMarginLeft = intMarginLeft + intRectHeight - PicRectHeight
                ' The lookup is case-insensitive, so this reads the EmpToMeet alias. The text sits
                ' at x=10.
                If dsDetails(0)("EMPTOMEET").ToString.Length > 19 Then
                    e.Graphics.DrawString(dsDetails(0)("EMPTOMEET").ToString.Substring(0, 19), fr_int_Tiny, Brushes.Black, intLineSpace, PicMarginTop)
                Else
                    e.Graphics.DrawString(dsDetails(0)("EMPTOMEET").ToString, fr_int_Tiny, Brushes.Black, intLineSpace, PicMarginTop)
                End If


                ' Each line moves down 1.5*25 = 37.5, which puts the department at y=136.115 and
                ' the date at y=173.615.
                PicMarginTop = PicMarginTop + 1.5 * intFontHt
                If dsDetails(0)("Department").ToString.Length > 19 Then
                    e.Graphics.DrawString(dsDetails(0)("Department").ToString.Substring(0, 19), fr_int_Tiny, Brushes.Black, intLineSpace, PicMarginTop)

                Else
                    e.Graphics.DrawString(dsDetails(0)("Department").ToString, fr_int_Tiny, Brushes.Black, intLineSpace, PicMarginTop)
                End If


                PicMarginTop = PicMarginTop + 1.5 * intFontHt
                ' A null VisitDate or InTime turns into an empty string, so CDate throws and the
                ' catch block logs the error.
                e.Graphics.DrawString(Format(CDate(dsDetails(0)("VisitDate").ToString), "dd/MM/yyyy") + " - " + Format(CDate(dsDetails(0)("InTime").ToString), "hh:mm tt"), fr_int_normal, Brushes.Black, intLineSpace, PicMarginTop)


                PicRectWidth = 113.385
                PicRectHeight = 113.385

                ' Gives top 212 - 115.385 = 96.615 and left 306 - 115.385 = 190.615, which leaves
                ' the photo 2 units in from the bottom-right border.
                PicMarginTop = intMarginTop + intRectWidth - (PicRectWidth + 2)
                PicMarginLeft = intMarginLeft + intRectHeight - (PicRectHeight + 2)

                ' Without a photo the corner stays blank.
                If Not IsDBNull(dsDetails(0)("VisitorPhoto")) Then
                Dim MyData As Byte() = CType(dsDetails(0)("VisitorPhoto"), Byte())
                Dim Streaming_Data As New System.IO.MemoryStream(MyData)
                Using VisitorImage As System.Drawing.Image = System.Drawing.Image.FromStream(Streaming_Data)
                    e.Graphics.DrawImage(VisitorImage, PicMarginLeft, PicMarginTop, PicRectHeight, PicRectWidth)
                End Using
                Streaming_Data.Close()
                End If
                dsDetails.Dispose()
            Else
                ' The log row holds the server time, the user id, the TranId, fixed description
                ' texts and the first IP address of the host.
                clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime().ToString("MM/dd/yyyy hh:mm tt") & "'," & myUserId & "," & intRowid & ",'Printing the Gate Pass Header','Data Reader Has no Rows','PrintGatePass Procedure','Check code for printing the Header in gate pass','" & System.Net.Dns.GetHostByName(System.Net.Dns.GetHostName()).AddressList(0).ToString() & "')")
            End If
        Catch ex As Exception
            ' The message box is shown before logging, so the user sees the error even if the log
            ' insert fails.
            MsgBox(ex.Message, MsgBoxStyle.Critical, strGlbApplicationName)
            ' Apostrophes in the message and the stack trace are doubled so that the text stays
            ' inside its SQL string literals.
            clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime().ToString("MM/dd/yyyy hh:mm tt") & "'," & myUserId & "," & intRowid & ",'Printing the Gate Pass Header','" & Replace(ex.Message, "'", "''") & "','PrintGatePass Procedure','" & Replace(ex.StackTrace, "'", "''") & "','" & System.Net.Dns.GetHostByName(System.Net.Dns.GetHostName()).AddressList(0).ToString() & "')")
        Finally
            fr_int_normal.Dispose()
            fr_int_Tiny.Dispose()
            fr_int_bold.Dispose()
        End Try
    End Sub

End Class
