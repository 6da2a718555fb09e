Imports System.IO

Partial Public Class clsGatePass

    ''' <summary>
    ''' Draws the whole pass for transaction intRowid onto e.Graphics in one call. The frame boxes
    ''' come first. Only if the query returns a row are the header, field grid, officer block, notes
    ''' and photo drawn. All positions are absolute page units measured from intLeftMargin 10 and
    ''' intTopMargin 20.
    ''' </summary>
    Public Sub Print_Raldafen_Alkali_7X40(ByVal intRowid As Integer, ByVal GPID As Integer, ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByRef PrintDoc As System.Drawing.Printing.PrintDocument)

        Dim strSQL As String = ""
        Dim font8reg As New Font("Arial", 8, FontStyle.Regular)
        Dim font10bold As New Font("Arial", 10, FontStyle.Bold)
        Dim font9bold As New Font("Arial", 9, FontStyle.Bold)
        Dim font8bold As New Font("Arial", 8, FontStyle.Bold)
        Dim font7reg As New Font("Arial", 7, FontStyle.Regular)
        Dim intLeftMargin As Integer
        Dim intTopMargin As Integer
        Dim sngBoxWidth As Single
        Dim sngBoxHeight As Single
        Dim sngLeft As Single
        Dim sngTop As Single
        Dim intTopIncrement As Integer
        Dim intBlankLines As Integer
        Dim sf As Drawing.StringFormat
        Dim penBlack As New Pen(Brushes.Black)

        intTopMargin = 20
        intLeftMargin = 10
        sngBoxWidth = 0
        sngBoxHeight = 0
        sngTop = 0
        sngLeft = 0

        ' Size of the outer frame. Drawn from (10,20), it reaches x 664 and y 436, which bounds
        ' every other box and string below.
        Dim intPageWidth As Integer = 654
        Dim intPageHeight As Integer = 416
        intBlankLines = 15
        Dim intColumn1 As Integer
        intColumn1 = 20
        Dim intLeftMargin1 As Short
        Dim intLeftMargin2 As Short
        intLeftMargin1 = 95
        intLeftMargin2 = 100
        intTopIncrement = 20

        Dim intValueLeft As Integer = 100
        Dim LeftMarginForImage As Integer
        ' x for second-column values. Their labels sit at x 310, so values begin 90 units to the
        ' right.
        LeftMarginForImage = 400
        Dim ds As New DataView

        '' Draw Information box
        e.Graphics.DrawRectangle(penBlack, intLeftMargin, intTopMargin, intPageWidth, intPageHeight)
        ' From here on, sngBoxHeight is passed as the width argument and sngBoxWidth as the
        ' height, so each holds the opposite telvonex from its name.
        sngBoxWidth = 94.4875  'More for logo
        sngBoxHeight = 94.4875 'More for logo
        sngTop = intTopMargin
        sngLeft = intLeftMargin
        ''Outer LOgo
        e.Graphics.DrawRectangle(penBlack, sngLeft, sngTop, sngBoxHeight, sngBoxWidth)
        ' The header box starts where the 94.4875 logo square ends, at x 104.4875, and its 559.366
        ' span ends at 663.8535, just inside the 664 outer edge.
        sngLeft = intLeftMargin + sngBoxHeight
        sngBoxHeight = 559.366
        e.Graphics.DrawRectangle(penBlack, sngLeft, sngTop, sngBoxHeight, sngBoxWidth)
        ' A 22.677 gap separates the boxes, so the field box starts at 20 + 94.4875 + 22.677 =
        ' 137.1645 and ends at 277.006.
        sngTop = sngTop + sngBoxWidth + 22.677
        sngLeft = intLeftMargin
        sngBoxWidth = 139.8415
        sngBoxHeight = 653.8535
        e.Graphics.DrawRectangle(penBlack, sngLeft, sngTop, sngBoxHeight, sngBoxWidth)

        ' The same gap repeats, so the lower box runs from 299.683 to 394.1705 and holds the time
        ' and officer rows. The signature label sits in the gap above it and the notes line below
        ' it.
        sngTop = sngTop + sngBoxWidth + 22.677
        sngLeft = intLeftMargin
        sngBoxWidth = 94.4875
        sngBoxHeight = 653.8535
        e.Graphics.DrawRectangle(penBlack, sngLeft, sngTop, sngBoxHeight, sngBoxWidth)
        ' DrawLine takes two points, so here sngBoxHeight is the end x and sngBoxWidth the end y.
        ' Both y values are 159.8415, which gives a horizontal rule across the field box just
        ' below the Number and Date row.
        sngTop = intTopMargin + 139.8415
        sngLeft = intLeftMargin
        sngBoxWidth = intTopMargin + 139.8415
        sngBoxHeight = 661.4125
        e.Graphics.DrawLine(penBlack, sngLeft, sngTop, sngBoxHeight, sngBoxWidth)



        ' Centres text horizontally in its layout rectangle and aligns it to the top. It is used
        ' for the header lines and the Visitor Pass banner.
        sf = New Drawing.StringFormat
        sf.LineAlignment = StringAlignment.Near
        sf.Alignment = StringAlignment.Center

        Dim sfTopRight As New Drawing.StringFormat
        sfTopRight.Alignment = StringAlignment.Far

        Dim strCmpAdd As String = ""
        Dim stCompany As String = ""

        ' Any exception from the query, image decoding or date parsing lands in the Catch, which
        ' reports and logs it without rethrowing. The page keeps whatever was drawn before the
        ' failure.
        Try
            ' ''Company Name
            ''SP_Rpt_GatePass_Raldafen_Alkali_To_Print
            strSQL = "Select PR.CompanyLogo,PR.CompanyName,PR.CompanyAddress,PR.CompanyPhone,US.ExtNo,TR.PersonsAccompanying,TR.TranId," & _
                                               "TR.TokenNo,TR.VisitDate,TR.InTime,TR.VisitTime," & vbLf & "VM.VisitorPhoto,VM.VisitorName,VM.VisitorPhone,EX.ExtCompanyName as Organization," & _
                                               "AD.ExtCompanyAddress as Address,Ad.ExtCompanyCity as City, " & vbLf & "VM.VisitorPhone as [ExtCompanyPhone], TR.ExpectedDuration,TR.Purpose,TS.VehicleDetails,CT.CategoryName as VisitType," & _
                                               "TS.MaterialWithVisitor,PR.Instructions, " & vbLf & "US.EmpFullName as EmpToMeet,Isnull(DT.CategoryName,'') as Department,Isnull(ML.CategoryName,'') as MeetingLocation " & vbLf & ", DS.CategoryName as Designation, Remarks , TR.PersonsAccompanying" & _
                                               " From tbl_Parameters PR,tbl_Transaction TR  left join tbl_categories CT on TR.VisitTypeID = CT.CategoryId and CT.CategoryType = 'Visit Type' " & vbLf & _
                                               "left join tbl_VisitorMaster VM on TR.VisitorId=VM.VisitorId " & vbLf & _
                                               "left join tbl_ExternalCompany EX on EX.ExtCompanyId = TR.VisitorCompanyId " & vbLf & _
                                               "left join tbl_CompanyAddresses AD on AD.ExtCompanyId  = TR.VisitorCompanyId and TR.VisitorCompanyAddressId = AD.AddressId " & vbLf & _
                                               "left join tbl_Transactionsub TS on TR.TranId = TS.TranId " & vbLf & _
                                               "Left join tbl_Users US on TR.MainEmpToMeetId = US.UserId " & vbLf & _
                                               "left join tbl_Categories DT on DT.CategoryId = Us.DepartmentID and DT.CategoryType='Department' " & vbLf & _
                                               "left join tbl_Categories DS on DS.CategoryId = US.DesignationID and DS.CategoryType='Designation' " & vbLf & _
                                               "left join tbl_Categories ML on ML.CategoryId = TR.MeetingLocation and ML.CategoryType='Meeting Location' " & vbLf & _
                                               "where TR.TranId=" & intRowid
            ' The parameters table is joined with no condition, so the result has one row per
            ' parameters row, and only ds(0) is read. Left joins keep the transaction row even
            ' when visitor, company, host or category lookups are missing, leaving those columns
            ' null.
            ds = clsFuncObj.GetDataset(strSQL).Tables(0).DefaultView
            ' No row means no transaction matched intRowid. Only the frame is printed, and the
            ' Else branch logs the miss.
            If ds.Table.Rows.Count > 0 Then


                ' The logo is inset 7.559 and 11.3385 from the box corner and drawn 75.59 square.
                ' It reaches x 93.149, within the box edge at 104.4875.
                sngTop = intTopMargin + 11.3385 'More for Logo
                sngLeft = intLeftMargin + 7.559  'More for logo
                sngBoxWidth = 75.59  'More for Logo
                sngBoxHeight = 75.59 'MOre for logo
                ' A null logo column skips the image. Otherwise the stored bytes must decode as an
                ' image, or Image.FromStream throws into the Catch.
                If Not IsDBNull(ds(0).Item("CompanyLogo")) Then
                    Dim imageByte As Byte()
                    imageByte = ds(0).Item("CompanyLogo")
                    Using stream As New MemoryStream(imageByte)
                        Using imgLogo As Image = Image.FromStream(stream)
                            e.Graphics.DrawImage(imgLogo, sngLeft, sngTop, sngBoxHeight, sngBoxWidth)
                        End Using
                    End Using
                End If

                ' Names longer than 30 characters are cut, so a 42-character name prints only its
                ' first 30.
                If ds(0).Item("CompanyName").ToString.Length > 30 Then
                    stCompany = ds(0).Item("CompanyName").ToString.Substring(0, 30)
                Else
                    stCompany = ds(0).Item("CompanyName").ToString
                End If
                ' The header text column starts 113.385 right of the margin, and each following
                ' line is 20 lower. Name, site, address and phone land at y 31.3, 51.3, 71.3 and
                ' 91.3, all above the header box bottom at 114.4875.
                sngLeft = intLeftMargin + 113.385
                sngBoxHeight = 559.366
                e.Graphics.DrawString(stCompany, font10bold, Brushes.Black, New RectangleF(sngLeft, sngTop, sngBoxHeight, sngBoxWidth), sf)

                sngTop = sngTop + intTopIncrement
                e.Graphics.DrawString(GetSiteName, font9bold, Brushes.Black, New RectangleF(sngLeft, sngTop, sngBoxHeight, sngBoxWidth), sf)

                sngTop = sngTop + intTopIncrement
                e.Graphics.DrawString(ds(0).Item("CompanyAddress").ToString, font8bold, Brushes.Black, New RectangleF(sngLeft, sngTop, sngBoxHeight, sngBoxWidth), sf)

                sngTop = sngTop + intTopIncrement
                e.Graphics.DrawString(" Phone :" & "" & ds(0).Item("CompanyPhone").ToString, font8bold, Brushes.Black, New RectangleF(sngLeft, sngTop, sngBoxHeight, sngBoxWidth), sf)

                ' The banner sits 5 below the header box, at y 119.4875, inside the 22.677 gap and
                ' centred across the full 653.8535 width.
                sngTop = intTopMargin + 94.4875 + 5

                sngLeft = intLeftMargin
                sngBoxHeight = 653.8535
                sngBoxWidth = 30.236
                e.Graphics.DrawString("Visitor Pass", font9bold, Brushes.Black, New RectangleF(sngLeft, sngTop, sngBoxHeight, sngBoxWidth), sf)

                '<---------Field Printing START----------->


                sngTop = intTopMargin + 124.7235
                ' First-column rows start at y 144.7235 and step down by 20, so the six rows fill
                ' 144.7 to 244.7, above the field box bottom at 277.
                sngLeft = intLeftMargin + 10
                e.Graphics.DrawString("Number", font8bold, Brushes.Black, sngLeft, sngTop)
                e.Graphics.DrawString(ds(0).Item("TranID").ToString, font8reg, Brushes.Black, intValueLeft, sngTop)
                sngTop = sngTop + intTopIncrement
                e.Graphics.DrawString("Name", font8bold, Brushes.Black, sngLeft, sngTop) '- Visitor Name
                e.Graphics.DrawString(ds(0).Item("VisitorName").ToString, font8reg, Brushes.Black, intValueLeft, sngTop)
                sngTop = sngTop + intTopIncrement
                e.Graphics.DrawString("Representing", font8bold, Brushes.Black, sngLeft, sngTop) ' Representing
                e.Graphics.DrawString(ds(0).Item("Organization").ToString, font8reg, Brushes.Black, intValueLeft, sngTop)
                sngTop = sngTop + intTopIncrement
                e.Graphics.DrawString("Person to be", font8bold, Brushes.Black, sngLeft, sngTop) 'visited By
                e.Graphics.DrawString(ds(0).Item("EMPTOMEET").ToString, font8reg, Brushes.Black, intValueLeft, sngTop)

                sngTop = sngTop + intTopIncrement
                e.Graphics.DrawString("Visited", font8bold, Brushes.Black, sngLeft, sngTop)
                e.Graphics.DrawString(ds(0).Item("Department").ToString, font8reg, Brushes.Black, intValueLeft, sngTop)

                sngTop = sngTop + intTopIncrement
                e.Graphics.DrawString("Purpose", font8bold, Brushes.Black, sngLeft, sngTop)
                ' Only the first 17 characters of a longer purpose are printed.
                If ds(0).Item("Purpose").ToString.Length > 17 Then
                    e.Graphics.DrawString(ds(0).Item("Purpose").ToString.Substring(0, 17), font8reg, Brushes.Black, intValueLeft, sngTop)
                Else
                    e.Graphics.DrawString(ds(0).Item("Purpose").ToString, font8reg, Brushes.Black, intValueLeft, sngTop)
                End If

                ' The second column restarts at the first row's y, with labels at x 310 and values
                ' at 400.
                sngTop = intTopMargin + 124.7235
                sngLeft = intLeftMargin + 300
                e.Graphics.DrawString("Date", font8bold, Brushes.Black, sngLeft, sngTop)
                ' CDate parses the text form of VisitDate. A null value gives an empty string that
                ' CDate cannot convert, so the exception goes to the Catch and nothing after this
                ' line is drawn.
                e.Graphics.DrawString(Format(CDate(ds(0).Item("VisitDate").ToString), "dd/MM/yyyy"), font8bold, Brushes.Black, LeftMarginForImage, sngTop)

                sngTop = sngTop + intTopIncrement
                ' The goggles and helmet rows, like Safety Ins., are drawn as labels with no
                ' value.
                e.Graphics.DrawString("Safety Googles No.", font8bold, Brushes.Black, sngLeft, sngTop)

                sngTop = sngTop + intTopIncrement
                e.Graphics.DrawString("Safety Helmet No.", font8bold, Brushes.Black, sngLeft, sngTop)

                sngTop = sngTop + intTopIncrement
                e.Graphics.DrawString("Ext. No", font8bold, Brushes.Black, sngLeft, sngTop)
                ' A null ExtNo prints as an empty string. IIf evaluates both branches, and
                ' ToString on a null column value returns an empty string instead of throwing.
                e.Graphics.DrawString(IIf(IsDBNull(ds(0).Item("ExtNo")), "", ds(0).Item("ExtNo").ToString), font8bold, Brushes.Black, LeftMarginForImage, sngTop)

                sngTop = sngTop + intTopIncrement
                e.Graphics.DrawString("Safety Ins.", font8bold, Brushes.Black, sngLeft, sngTop)

                sngTop = sngTop + intTopIncrement
                e.Graphics.DrawString("Card No.", font8bold, Brushes.Black, sngLeft, sngTop)
                e.Graphics.DrawString(IIf(IsDBNull(ds(0).Item("TokenNo")), "", ds(0).Item("TokenNo").ToString), font8bold, Brushes.Black, LeftMarginForImage, sngTop)



                ' The signature label sits at y 278.2265, in the gap just above the lower box, and
                ' is drawn with a new Verdana font rather than the preset Arial ones.
                sngTop = intTopMargin + 253.2265 + 5
                sngLeft = intLeftMargin + 20
                sngBoxHeight = 653.8535
                sngBoxWidth = 22.677
                Using fntSign As New Font("Verdana", 9, FontStyle.Bold)
                    e.Graphics.DrawString("Signature of Person Visited", fntSign, Brushes.Black, New RectangleF(sngLeft, sngTop, sngBoxHeight, sngBoxWidth))
                End Using


                ' Time rows start at y 352.596 inside the lower box. Time Out is printed 20 below
                ' with no value.
                sngTop = intTopMargin + 332.596
                sngLeft = intLeftMargin + 10
                e.Graphics.DrawString("Time In", font9bold, Brushes.Black, sngLeft, sngTop)
                ' VisitTime is parsed the same way as VisitDate and shown in 12-hour form with
                ' seconds and AM/PM, for example 02:05:09 PM.
                e.Graphics.DrawString(Format(CDate(ds(0).Item("VisitTime").ToString), "hh:mm:ss tt"), font8reg, Brushes.Black, intValueLeft, sngTop)
                sngTop = sngTop + intTopIncrement

                e.Graphics.DrawString("Time Out", font9bold, Brushes.Black, sngLeft, sngTop)

                sngTop = intTopMargin + 332.596
                sngLeft = intLeftMargin + 450
                ' The officer block sits at x 460 on the same rows as the times, and its text
                ' depends on the split below.
                Dim strOfficer As String = GetOfficeerType()

                Dim itemString(0) As Char : itemString(0) = "|"c
                ' With at least one '|', the first part plus " Officer" is the title and the
                ' second part goes below it, so "Shift|A" gives "Shift Officer" over "A", and any
                ' further parts are ignored. Without '|', the split yields one element and the
                ' fixed "Security Officer" title is used.
                Dim itemarr() As String = strOfficer.Split(itemString)

                If itemarr.Length > 1 Then
                    e.Graphics.DrawString(itemarr(0) & " Officer", font9bold, Brushes.Black, sngLeft, sngTop)
                    sngTop = sngTop + intTopIncrement
                    e.Graphics.DrawString(itemarr(1), font8reg, Brushes.Black, sngLeft, sngTop)
                Else
                    e.Graphics.DrawString("Security Officer", font9bold, Brushes.Black, sngLeft, sngTop)
                    sngTop = sngTop + intTopIncrement
                    e.Graphics.DrawString("", font9bold, Brushes.Black, sngLeft, sngTop)
                End If


                ' The notes line sits at y 402.95, below the lower box bottom at 394.17 and above
                ' the outer frame's bottom at 436.
                sngTop = intTopMargin + 377.95 + 5


                sngLeft = intLeftMargin + 20
                sngBoxWidth = 18.8975
                sngBoxHeight = 653.8535
                Using fntNotes As New Font("Verdana", 9, FontStyle.Bold)
                    e.Graphics.DrawString("Notes", fntNotes, Brushes.Black, New RectangleF(sngLeft, sngTop, sngBoxHeight, sngBoxWidth))
                End Using
                ' The note text starts at x 110 because intValueLeft is added to the margin here.
                sngLeft = intLeftMargin + intValueLeft
                Using fntNoteText As New Font("Verdana", 9, FontStyle.Regular)
                    e.Graphics.DrawString("This past must be deposited with receptionist after the visit.", fntNoteText, Brushes.Black, New RectangleF(sngLeft, sngTop, sngBoxHeight, sngBoxWidth))
                End Using
                '<---------Field Printing END----------->

                sngTop = intTopMargin + 147.4005
                ' The photo square spans x 558.03 to 656.29 and y 167.40 to 265.67, inside the
                ' field box and right of the second column.
                sngLeft = intLeftMargin + 548.0275
                sngBoxWidth = 98.267
                sngBoxHeight = 98.267
                If Not IsDBNull(ds(0).Item("VisitorPhoto")) Then
                    Dim imageByte As Byte()
                    imageByte = ds(0).Item("VisitorPhoto")
                    Using stream As New MemoryStream(imageByte)
                        Using imgPhoto As Image = Image.FromStream(stream)
                            e.Graphics.DrawImage(imgPhoto, sngLeft, sngTop, sngBoxHeight, sngBoxWidth)
                        End Using
                        stream.Close()
                    End Using
                End If

                ds.Dispose()

            Else
                ' Inserts by column position into tbl_ErrorLog: server time, user id, the
                ' requested row id, fixed context strings, and the first address of the local
                ' host.
                clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime().ToString("MM/dd/yyyy hh:mm tt") & "'," & myUserId & "," & intRowid & ",'" & "Printing the Gate Pass Header" & "','" & "Data Reader Has no Rows" & "','" & "PrintGatePass Procedure" & "','" & "Check code for printing the Header in gate pass" & "','" & System.Net.Dns.GetHostByName(System.Net.Dns.GetHostName).AddressList(0).ToString() & "')")
            End If
        Catch ex As Exception
            ' The user sees the message first. The insert that follows doubles single quotes in
            ' the message and stack trace so they stay inside the SQL string literals.
            MsgBox(ex.Message, MsgBoxStyle.Critical, strGlbApplicationName)
            clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime().ToString("MM/dd/yyyy hh:mm tt") & "'," & myUserId & "," & intRowid & ",'" & "Printing the Gate Pass Header" & "','" & Replace(ex.Message, "'", "''") & "','" & "PrintGatePass Procedure" & "','" & Replace(ex.StackTrace, "'", "''") & "','" & System.Net.Dns.GetHostByName(System.Net.Dns.GetHostName).AddressList(0).ToString() & "')")
        End Try
        penBlack.Dispose()
        font8reg.Dispose()
        font10bold.Dispose()
        font9bold.Dispose()
        font8bold.Dispose()
        font7reg.Dispose()

    End Sub

End Class
