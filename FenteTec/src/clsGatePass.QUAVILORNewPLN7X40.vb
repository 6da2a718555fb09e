Imports System.Data.SqlClient
Imports System.IO
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text

Partial Public Class clsGatePass

#Region "Print_QUAVILOR_New_GP_PLN_7X40"
    ''' <summary>
    ''' Draws one complete gate pass onto the page in e for the transaction whose TranId is
    ''' intRowid: the left half carries the pass details and the right half the fixed instructions.
    ''' GPID is handed unchanged to every PrintField call. One query supplies all the data, and only
    ''' its first row is read. If there are no rows, nothing but the border and divider is drawn and
    ''' a row is written to tbl_ErrorLog. Any exception during drawing stops the page where it is,
    ''' shows a message box and is logged the same way.
    ''' </summary>
    Public Sub Print_QUAVILOR_New_GP_PLN_7X40(ByVal intRowid As Integer, ByVal GPID As Integer, ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByRef PrintDoc As System.Drawing.Printing.PrintDocument)
        Dim strQry As String = ""
        Dim sf, sfr As StringFormat
        Dim objDS As New DataView
        Dim fontCommon, fontsmall As Font
        Dim xStart, yStart, PrntWidth, PrntHeight, fldHeight As Integer
        Dim PhotoHeight, PhotoWidth As Short

        ' The left half uses these two fonts. The label text is presumably drawn inside
        ' PrintField, since only some labels are drawn in this method.
        fontCommon = New Font("Arial", 8, FontStyle.Regular)
        fontsmall = New Font("Arial", 7, FontStyle.Regular)

        ' The margins give PrntWidth = 340 - 20 = 320 and PrntHeight = 394 - 40 = 354. Each half
        ' is therefore about 320 wide, and the left half is laid out in rows of fldHeight = 15.
        yStart = 20
        xStart = 10
        PrntWidth = 340 - 2 * xStart
        PrntHeight = 394 - 2 * yStart
        fldHeight = 15

        Dim yNext As Integer = 20

        PhotoWidth = 95
        PhotoHeight = 100

        'For Draw the Perferation
        e.Graphics.DrawRectangle(New Pen(System.Drawing.Brushes.Black), yStart - 15, xStart - 5, (PrntWidth + 20) * 2, PrntHeight + 10)
        e.Graphics.DrawLine(New Pen(System.Drawing.Brushes.Black), PrntWidth + 25, yStart - 15, _
                               PrntWidth + 25, PrntHeight + 15)

        sf = New StringFormat
        sf.LineAlignment = StringAlignment.Near
        sf.Alignment = StringAlignment.Center

        sfr = New StringFormat

        sfr.Alignment = StringAlignment.Far

        'Header for All Gate Passes

        Try
            Dim imageStream As MemoryStream
            ' tbl_Parameters is listed with a comma, so every parameter row is paired with the
            ' transaction. The left joins keep the transaction when the visitor, company, address,
            ' host or category rows are missing; those columns then come back as DBNull and
            ' .ToString turns them into "". Department and MeetingLocation are wrapped in Isnull,
            ' which is why they are later compared with "" directly.
            strQry = "Select PR.CompanyLogo,PR.CompanyName,PR.CompanyAddress,TR.PersonsAccompanying,TR.TranId,TR.TokenNo,TR.VisitDate,TR.InTime,TR.VisitTime," & vbLf & _
                    "VM.VisitorPhoto,VM.VisitorName,VM.VisitorPhone,EX.ExtCompanyName as Organization,AD.ExtCompanyAddress as Address,Ad.ExtCompanyCity as City, " & vbLf & _
                   "VM.VisitorPhone as [ExtCompanyPhone], TR.ExpectedDuration,TR.Purpose,TS.VehicleDetails,CT.CategoryName as VisitType,TS.MaterialWithVisitor,PR.Instructions, " & vbLf & _
                   "US.EmpFullName as EmpToMeet,Isnull(DT.CategoryName,'') as Department,Isnull(ML.CategoryName,'') as MeetingLocation " & vbLf & _
                    ", DS.CategoryName as Designation, Remarks , TR.PersonsAccompanying " & _
                    "From tbl_Parameters PR,tbl_Transaction TR " & _
                    " left join tbl_categories CT on TR.VisitTypeID = CT.CategoryId and CT.CategoryType = 'Visit Type' " & vbLf & _
                    "left join tbl_VisitorMaster VM on TR.VisitorId=VM.VisitorId " & vbLf & _
                    "left join tbl_ExternalCompany EX on EX.ExtCompanyId = TR.VisitorCompanyId " & vbLf & _
                    "left join tbl_CompanyAddresses AD on AD.ExtCompanyId  = TR.VisitorCompanyId and TR.VisitorCompanyAddressId = AD.AddressId " & vbLf & _
                    "left join tbl_Transactionsub TS on TR.TranId = TS.TranId " & vbLf & _
                    "Left join tbl_Users US on TR.MainEmpToMeetId = US.UserId " & vbLf & _
                    "left join tbl_Categories DT on DT.CategoryId = Us.DepartmentID and DT.CategoryType='Department' " & vbLf & _
                    "left join tbl_Categories DS on DS.CategoryId = US.DesignationID and DS.CategoryType='Designation' " & vbLf & _
                    "left join tbl_Categories ML on ML.CategoryId = TR.MeetingLocation and ML.CategoryType='Meeting Location' " & vbLf & _
                    "where TR.TranId=" & intRowid

            ' Only row 0 of the first table is used below, even if the joins return several rows.
            objDS = clsFuncObj.GetDataset(strQry).Tables(0).DefaultView
            If objDS.Table.Rows.Count > 0 Then

                ' The logo is stored as raw image bytes. It is decoded through a MemoryStream and
                ' drawn at a fixed 65x50 box in the top-left corner, whatever its own size.
                If IsDBNull(objDS(0).Item("CompanyLogo")) = False Then
                    Dim byteImage() As Byte
                    byteImage = objDS(0).Item("CompanyLogo")
                    imageStream = New MemoryStream(byteImage)
                    Using imgLogo As Image = Image.FromStream(imageStream)
                        e.Graphics.DrawImage(imgLogo, _
                                    xStart + 2, yStart - 10, 65, 50)
                    End Using
                    imageStream.Close()
                End If

                e.Graphics.DrawString(objDS(0).Item("CompanyName").ToString, New Font("Verdana", 9, FontStyle.Bold), _
                                       System.Drawing.Brushes.Black, New Rectangle(xStart + 84, yStart - 5, PrntWidth - 88, 15))

                e.Graphics.DrawString("Visitor Pass", New Font("Verdana", 9, FontStyle.Bold), _
                                       System.Drawing.Brushes.Black, New Rectangle(xStart + 130, yStart + 10, PrntWidth - 88, 15))

                'Row 1 Ticket No, Date and Time
                yNext = yStart + 45
                ' Colons are drawn at x = xStart + 85 = 95 on every row so that values, which
                ' start at xStart + 90, line up in one column. Row 1 sits at yNext = 20 + 45 = 65.
                e.Graphics.DrawString(":", fontCommon, System.Drawing.Brushes.Black, xStart + 85, yNext)
                PrintField(GPID, Fields.GatePassNo, 1, objDS(0).Item("TranId").ToString, _
                                    New Font(fontCommon, FontStyle.Bold), e, xStart + 2, yNext, xStart + 90, yNext, 0, 0, True, False, 0, 0)

                e.Graphics.DrawString(":", fontCommon, System.Drawing.Brushes.Black, xStart + 210, yNext)
                PrintField(GPID, Fields.IssueDate, 1, Format(CDate(objDS(0).Item("VisitDate")), "dd/MM/yyyy"), _
                                    New Font(fontCommon, FontStyle.Bold), e, xStart + 160, yNext, xStart + 215, yNext, 0, 0, True, False, 0, 0)

                ' The date and time columns are joined into one string before parsing. The "HH"
                ' pattern is a 24-hour clock, so a visit time of 14:30 prints as "14:30".
                PrintField(GPID, Fields.TimeIn, 1, Format(CDate(objDS(0).Item("VisitDate") & " " & objDS(0).Item("VisitTime")), "HH:mm"), _
                                   New Font(fontCommon, FontStyle.Bold), e, xStart + 275, yNext, xStart + 275, yNext, 0, 0, False, True, 0, 0)


                ' This separator falls at y = 65 + 15 = 80. The next block starts 3 below it, at
                ' yNext = 83.
                e.Graphics.DrawLine(New Pen(System.Drawing.Brushes.Black), xStart - 5, yNext + (1 * fldHeight), _
                                                   xStart + PrntWidth + 15, yNext + (1 * fldHeight))


                'Visitor Name and Photo
                yNext = yNext + (1 * fldHeight) + 3
                e.Graphics.DrawString(":", fontCommon, System.Drawing.Brushes.Black, xStart + 85, yNext)
                PrintField(GPID, Fields.PersonName, 4, objDS(0).Item("VisitorName").ToString, _
                                    New Font(fontCommon, FontStyle.Bold), e, xStart + 2, yNext, xStart + 90, yNext, 125, 12, True, False, 0, 0)

                ' The accompanying-person count is shown as "+n" at x = 225 on the visitor-name
                ' row, and only when the count is above zero.
                If objDS(0).Item("PersonsAccompanying") > 0 Then
                    PrintField(GPID, Fields.Accompany, 1, "+" & objDS(0).Item("PersonsAccompanying").ToString, _
                                     fontCommon, e, xStart + 2, yNext, xStart + 215, yNext, 0, 0, False, False, 0, 0)
                End If

                If IsDBNull(objDS(0).Item("VisitorPhoto")) = False Then
                    Dim byteImage() As Byte
                    byteImage = objDS(0).Item("VisitorPhoto")
                    imageStream = New MemoryStream(byteImage)

                    ' The photo sits against the right edge of the left half, at x = 10 + 320 - 95
                    ' - 1 = 234 and y = 85. At 95x100 it reaches down to about y = 185, so it sits
                    ' beside the organisation, address, phone, vehicle and material rows.
                    Using imgPhoto As Image = Image.FromStream(imageStream)
                        PrintField(GPID, Fields.VisitorPhoto, 2, imgPhoto, _
                                                          fontCommon, e, xStart + PrntWidth - PhotoWidth - 1, yNext + 2, xStart + PrntWidth - PhotoWidth + 10, yNext + 2, PhotoWidth, PhotoHeight, False, True, 0, 0)
                    End Using
                    ' The stream is closed only after PrintField returns, because an image from
                    ' Image.FromStream needs its stream open while it is drawn.
                    imageStream.Close()
                End If

                'Organization
                e.Graphics.DrawString(":", fontCommon, System.Drawing.Brushes.Black, xStart + 85, yNext + (1 * fldHeight))
                PrintField(GPID, Fields.Organization, 4, objDS(0).Item("Organization").ToString, _
                                          New Font(fontCommon, FontStyle.Bold), e, xStart + 2, yNext + (1 * fldHeight), xStart + 90, yNext + (1 * fldHeight), 125, 12, True, False, 0, 0)


                Dim strAddrSeparator As String = ""
                ' A comma is put between address and city only when both are non-empty, otherwise
                ' a single space. For example "A" and "B" give "A, B", and "A" with no city gives
                ' "A ". IIf evaluates both branches, but both are plain strings here.
                strAddrSeparator = IIf(objDS(0).Item("Address").ToString <> "" And objDS(0).Item("City").ToString <> "", ", ", " ")

                'Address and City
                e.Graphics.DrawString(":", fontCommon, System.Drawing.Brushes.Black, xStart + 85, yNext + (2 * fldHeight))
                ' The address is given a box 40 tall, so a long address can wrap over about three
                ' rows.
                PrintField(GPID, Fields.Address, 4, objDS(0).Item("Address").ToString & strAddrSeparator & objDS(0).Item("City").ToString, _
                                          fontCommon, e, xStart + 2, yNext + (2 * fldHeight), xStart + 90, yNext + (2 * fldHeight), 125, 40, True, False, 0, 0)

                ' This skips the organisation and address rows plus the 40-high address box: 83 +
                ' 30 + 40 = 153. The phone, vehicle, material and ID proof rows then follow at
                ' 153, 168, 183 and 198.
                yNext = yNext + (2 * fldHeight) + 40
                e.Graphics.DrawString(":", fontCommon, System.Drawing.Brushes.Black, xStart + 85, yNext)
                PrintField(GPID, Fields.Telephone, 1, objDS(0).Item("VisitorPhone").ToString, _
                                          fontCommon, e, xStart + 2, yNext, xStart + 90, yNext, 0, 0, True, False, 0, 0)

                e.Graphics.DrawString("Vehicle No", fontCommon, System.Drawing.Brushes.Black, xStart + 2, yNext + (1 * fldHeight))
                e.Graphics.DrawString(":", fontCommon, System.Drawing.Brushes.Black, xStart + 85, yNext + (1 * fldHeight))
                PrintField(GPID, Fields.Vehicle, 1, objDS(0).Item("VehicleDetails").ToString, _
                                          fontCommon, e, xStart + 2, yNext + (1 * fldHeight), xStart + 90, yNext + (1 * fldHeight), 0, 0, False, False, 0, 0)

                e.Graphics.DrawString("Material ", fontCommon, System.Drawing.Brushes.Black, xStart + 2, yNext + (2 * fldHeight))
                e.Graphics.DrawString(":", fontCommon, System.Drawing.Brushes.Black, xStart + 85, yNext + (2 * fldHeight))
                Dim strMaterial = objDS(0).Item("MaterialWithVisitor").ToString
                PrintField(GPID, Fields.Material, 1, strMaterial, _
                                      fontCommon, e, xStart + 2, yNext + (2 * fldHeight), xStart + 90, yNext + (2 * fldHeight), 0, 0, False, False, 0, 0)

                e.Graphics.DrawString("ID Proof", fontCommon, System.Drawing.Brushes.Black, xStart + 2, yNext + (3 * fldHeight))
                e.Graphics.DrawString(":", fontCommon, System.Drawing.Brushes.Black, xStart + 85, yNext + (3 * fldHeight))
                ' The stored remarks may carry an "ID Proof :" prefix. It is stripped and the rest
                ' trimmed, so "ID Proof : Passport" prints as "Passport".
                Dim strRemarks = objDS(0).Item("Remarks").ToString.Replace("ID Proof :", "")
                PrintField(GPID, Fields.Remarks, 1, strRemarks.Trim, _
                                      fontCommon, e, xStart + 2, yNext + (3 * fldHeight), xStart + 90, yNext + (3 * fldHeight), 0, 0, False, False, 0, 0)

                'Host
                e.Graphics.DrawLine(New Pen(System.Drawing.Brushes.Black), xStart - 5, yNext + (4 * fldHeight), _
                                                   xStart + PrntWidth + 15, yNext + (4 * fldHeight))

                ' This separator was drawn at 153 + 60 = 213, so the host block starts at yNext =
                ' 216, with department at 231 and purpose at 246.
                yNext = yNext + (4 * fldHeight) + 3
                e.Graphics.DrawString(":", fontCommon, System.Drawing.Brushes.Black, xStart + 85, yNext)
                PrintField(GPID, Fields.ToMeet, 4, objDS(0).Item("EmpToMeet").ToString, _
                                          New Font(fontCommon, FontStyle.Bold), e, xStart + 2, yNext, xStart + 90, yNext, 0, 0, True, False, 0, 0)
                ' MeetingLocation is never DBNull because of Isnull in the query, so an empty
                ' string is the only "no location" case. When set, it is appended as " at ..." at
                ' x = 230 in a 105x15 box.
                If objDS(0).Item("MeetingLocation") <> "" Then
                    PrintField(GPID, Fields.MeetingLocation, 4, " at " & objDS(0).Item("MeetingLocation"), _
                                          New Font(fontCommon, FontStyle.Regular), e, xStart + 2, yNext, xStart + 220, yNext, 105, 15, False, False, 0, 0)
                End If

                e.Graphics.DrawString(":", fontCommon, System.Drawing.Brushes.Black, xStart + 85, yNext + (1 * fldHeight))
                PrintField(GPID, Fields.Department, 1, objDS(0).Item("Department"), _
                                          fontCommon, e, xStart + 2, yNext + (1 * fldHeight), xStart + 90, yNext + (1 * fldHeight), 0, 0, True, False, 0, 0)

                e.Graphics.DrawString("Purpose of visit", fontCommon, System.Drawing.Brushes.Black, xStart + 2, yNext + (2 * fldHeight))
                e.Graphics.DrawString(":", fontCommon, System.Drawing.Brushes.Black, xStart + 85, yNext + (2 * fldHeight))
                PrintField(GPID, Fields.Purpose, 1, objDS(0).Item("Purpose").ToString, _
                                         fontCommon, e, xStart + 2, yNext + (2 * fldHeight), xStart + 90, yNext + (2 * fldHeight), 0, 0, False, False, 0, 0)

                'Sign
                e.Graphics.DrawLine(New Pen(System.Drawing.Brushes.Black), xStart - 5, yNext + (3 * fldHeight), _
                                                  xStart + PrntWidth + 15, yNext + (3 * fldHeight))

                ' Rows after the separator at 261 start at 264. The extra fldHeight + 10 leaves
                ' blank space above the signature captions for hand signing, giving yNext = 289.
                yNext = yNext + (3 * fldHeight) + 3

                yNext = yNext + fldHeight + 10
                PrintField(GPID, Fields.Visitorsign, 1, "Visitor Sign.", _
                                         fontCommon, e, xStart, yNext + fldHeight, xStart + 2, yNext + fldHeight - 7, 0, 0, False, False, 0, 0)

                ' The three captions share one baseline at 289 - 7 + 15 = 297. The host's name is
                ' centred at x = 10 + 160 = 170 using sf, and "Security Sign." is right-aligned to
                ' x = 335 using sfr.
                e.Graphics.DrawString("(" & objDS(0).Item("EmpToMeet") & ")", fontCommon, System.Drawing.Brushes.Black, _
                                        xStart + (PrntWidth / 2), yNext - 7 + fldHeight, sf)
                e.Graphics.DrawString("Security Sign.", fontCommon, System.Drawing.Brushes.Black, _
                                         xStart + PrntWidth + 5, yNext - 7 + fldHeight, sfr)
                ' The host's designation and department go under the name in the smaller font, for
                ' example "Manager , Sales". When the designation is DBNull only the department is
                ' printed.
                e.Graphics.DrawString(IIf(IsDBNull(objDS(0).Item("Designation")) = True, "", objDS(0).Item("Designation") & " , ") & objDS(0).Item("Department"), fontsmall, System.Drawing.Brushes.Black, xStart + (PrntWidth / 2), yNext + 3 + fldHeight, sf)
                e.Graphics.DrawLine(New Pen(System.Drawing.Brushes.Black), xStart - 5, yNext + 2 * fldHeight, _
                                                   xStart + PrntWidth + 15, yNext + 2 * fldHeight)

                ' The bottom separator is at 289 + 30 = 319, so the pass-number strip starts at
                ' 319 and is drawn at y = 329.
                yNext = yNext + 2 * fldHeight
                Dim strtranID As String = objDS(0).Item("TranId").ToString
                ' The TranId is left-padded with zeros to six digits and wrapped in asterisks, so
                ' 42 becomes "*000042*". An id of six or more digits gets no padding.
                strtranID = "*" & Mid("000000", 1, Math.Max(0, 6 - Len(strtranID))) & strtranID & "*"
                PrintField(GPID, Fields.Barcode, 3, strtranID, _
                       New Font("Arial", 7, FontStyle.Regular), e, xStart + 2, yNext + 10, CInt(xStart + (PrntWidth / 2 - 70)), yNext + 10, 0, 0, False, True, 0, 0)

                ' The data view is no longer needed; the right half is static text only.
                objDS.Dispose()

                ' The layout switches to the right half: xStart becomes 320 + 35 = 355, just right
                ' of the divider at 345, and y restarts at 15.
                xStart = PrntWidth + 35
                yNext = 15

                ' Instruction rows are 14 high. Each bullet's position is a multiple of this, so
                ' changing it moves the whole list.
                fldHeight = 14

                Dim fontHead As Font
                Dim pn As Pen
                Dim rct As Rectangle

                ' The instruction fonts are sized in pixels rather than points, which keeps them
                ' small enough for the text to fit the 325-wide boxes.
                fontHead = New Font("Verdana", 10, FontStyle.Bold Or FontStyle.Underline, GraphicsUnit.Pixel)
                e.Graphics.DrawString("General Instructions", fontHead, System.Drawing.Brushes.Black, xStart - 5, yNext - 3)


                fontHead = New Font("Verdana", 9.5, FontStyle.Regular, GraphicsUnit.Pixel)
                ' A 4-wide pen stroked around a 2x2 ellipse makes a solid dot, used as the bullet.
                ' Each dot is offset 5 down so that it lines up with the first text line of its
                ' item.
                pn = New Pen(Color.Black, 4)

                rct = New Rectangle(xStart, yNext + (1 * fldHeight) + 5, 2, 2)
                e.Graphics.DrawEllipse(pn, rct)
                e.Graphics.DrawString("All Visitors are required to display their Visitors Card while inside the company premises at all times", _
                                           fontHead, System.Drawing.Brushes.Black, _
                                           New Rectangle(xStart + 10, yNext + (1 * fldHeight), 325, fldHeight * 2))


                rct = New Rectangle(xStart, yNext + (3 * fldHeight) + 5, 2, 2)
                e.Graphics.DrawEllipse(pn, rct)
                e.Graphics.DrawString("Please follow all Safety & Security norms inside the premises", _
                                           fontHead, System.Drawing.Brushes.Black, _
                                           New Rectangle(xStart + 10, yNext + (3 * fldHeight), 325, fldHeight * 2))


                rct = New Rectangle(xStart, yNext + (4 * fldHeight) + 5, 2, 2)
                e.Graphics.DrawEllipse(pn, rct)
                ' This item has no own list; rows 6 and 8 below are its continuation and carry no
                ' dot. The next bullet therefore starts at row 10.
                e.Graphics.DrawString("The  following  articles  are  not  permitted  to  be  taken  inside  riverdale utilities  premises :-", _
                                           fontHead, System.Drawing.Brushes.Black, _
                                           New Rectangle(xStart + 10, yNext + (4 * fldHeight), 325, fldHeight * 2))

                e.Graphics.DrawString("1. Matchboxes/Camera/Radio/Explosive-Material/Weapons/Fire arms. ", _
                                           fontHead, System.Drawing.Brushes.Black, _
                                           New Rectangle(xStart + 10, yNext + (6 * fldHeight), 325, fldHeight * 2))

                e.Graphics.DrawString("If  you  have  any  of  the  above , then , please  deposit  it  with  security  and  take  it  back  on  your  return. ", _
                                           fontHead, System.Drawing.Brushes.Black, _
                                           New Rectangle(xStart + 10, yNext + (8 * fldHeight), 325, fldHeight * 2))


                rct = New Rectangle(xStart, yNext + (10 * fldHeight) + 5, 2, 2)
                e.Graphics.DrawEllipse(pn, rct)
                e.Graphics.DrawString("All the Visitors shall wait at the Reception, your host shall escort you wherever required.", _
                                          fontHead, System.Drawing.Brushes.Black, _
                                          New Rectangle(xStart + 10, yNext + (10 * fldHeight), 325, fldHeight * 2))


                rct = New Rectangle(xStart, yNext + (12 * fldHeight) + 5, 2, 2)
                e.Graphics.DrawEllipse(pn, rct)
                e.Graphics.DrawString("The offices are access controlled hence you are requested not to Pull/Push heavily on these doors.", _
                                          fontHead, System.Drawing.Brushes.Black, _
                                          New Rectangle(xStart + 13, yNext + (12 * fldHeight), 325, fldHeight * 2))


                rct = New Rectangle(xStart, yNext + (14 * fldHeight) + 5, 2, 2)
                e.Graphics.DrawEllipse(pn, rct)
                e.Graphics.DrawString("Incase you notice any fire or any other incidents please bring to the notice of your Host/Receptionist or any Company Employee.", _
                                         fontHead, System.Drawing.Brushes.Black, _
                                         New Rectangle(xStart + 10, yNext + (14 * fldHeight), 325, fldHeight * 2))


                rct = New Rectangle(xStart, yNext + (16 * fldHeight) + 5, 2, 2)
                e.Graphics.DrawEllipse(pn, rct)
                e.Graphics.DrawString("Incase of any emergency you shall be escorted out to the emergency area by your Host to the Assembly Point.", _
                                         fontHead, System.Drawing.Brushes.Black, _
                                         New Rectangle(xStart + 10, yNext + (16 * fldHeight), 325, fldHeight * 2))


                rct = New Rectangle(xStart, yNext + (18 * fldHeight) + 5, 2, 2)
                e.Graphics.DrawEllipse(pn, rct)
                ' This item gets a box three rows tall because its text wraps further. The final
                ' bullet moves to row 21 instead of 20 to make room.
                e.Graphics.DrawString("Other articles like product samples etc may be allowed to be taken inside after completing the requisite entries in the material in/out register on  returnable gate pass.", _
                                         fontHead, System.Drawing.Brushes.Black, _
                                         New Rectangle(xStart + 10, yNext + (18 * fldHeight), 325, fldHeight * 3))

                rct = New Rectangle(xStart, yNext + (21 * fldHeight) + 5, 2, 2)
                e.Graphics.DrawEllipse(pn, rct)
                ' The last item spans y = 15 + 21 * 14 = 309 to 337, inside the 354-high printable
                ' area.
                e.Graphics.DrawString("This pass is non transferable and valid for a Day only.", _
                                         fontHead, System.Drawing.Brushes.Black, _
                                         New Rectangle(xStart + 10, yNext + (21 * fldHeight), 325, fldHeight * 2))

            Else
                ' With no matching transaction, the failure is recorded with the server time, the
                ' current user, the requested row id and the first IP address of this machine. The
                ' column order follows tbl_ErrorLog, since no column list is given.
                clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime().ToString("MM/dd/yyyy hh:mm tt") & "'," & _
                      myUserId & "," & intRowid & ",'Printing the Gate Pass Header','Data Reader Has no Rows','" & _
                      "PrintGatePass Procedure','Check code for printing the Header in gate pass','" & _
                       System.Net.Dns.GetHostByName(System.Net.Dns.GetHostName).AddressList(0).ToString & "')")
            End If
        Catch ex As Exception
            ' The message box appears before the log insert, so the user sees the error even if
            ' the insert fails. Single quotes in the message and stack trace are doubled so that
            ' they stay inside the SQL string literals.
            MsgBox(ex.Message, MsgBoxStyle.Critical, strGlbApplicationName)
            clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime().ToString("MM/dd/yyyy hh:mm tt") & "'," & _
                          myUserId & "," & intRowid & ",'Printing the Gate Pass Header','" & _
                           Replace(ex.Message, "'", "''") & "','PrintGatePass Procedure','" & Replace(ex.StackTrace, "'", "''") & "','" & _
                           System.Net.Dns.GetHostByName(System.Net.Dns.GetHostName).AddressList(0).ToString & "')")
        End Try
    End Sub
#End Region
End Class
