Imports System.Data
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.IO
Imports System.Net


Partial Public Class clsGatePass

#Region "Variables"


    Private mLineGap As Integer

#End Region

#Region "Gate Pass Printing   NG"
    ''' <summary>
    ''' Prints one pass for the gate pass whose GatepassID equals intRowid. It draws a framed,
    ''' filled card, then the logo, photo, pass number, a divider, labelled values, a bottom image,
    ''' signature captions and a validity line. Every position is a multiple of the 38-unit
    ''' mPageWidth step, and the Integer variables round those products.
    ''' </summary>
    Public Sub Print_National_Games(ByVal intRowid As Integer, ByVal GPID As Integer, ByVal e As PrintPageEventArgs, ByRef PrintDoc As PrintDocument)
        ' Built before the Try, so a colour part outside 0..255 throws straight to the caller
        ' instead of being shown and logged.
        mBrushForFont = New SolidBrush(Color.FromArgb(CByte(mFontBrushRed), CByte(mFontBrushGreen), CByte(mFontBrushBlue)))


        Dim dv As DataView
        Dim fnt, fntHead, fntBold, mFontFooter, mFontGatePass, mFontGatePass2 As Font
        Dim mPageWidth, mPageHeight, left, top, right, mRowHeight, mHeadHeight As Integer
        Dim mBrushRect As SolidBrush
        Dim mLeftPos, mTopPos, mPosWidth, mPosHeight As Single
        Dim slength As Integer

#Region " Printing Template  National Games   "

        ' The loops run 0 To slength inclusive, so each run has slength + 1 underscores: Name 26,
        ' Rank 14, District 41, Blood Group 19, Mobile 12.
        slength = 0
        mNameLine = ""
        slength = 25

        For i = 0 To slength
            mNameLine = mNameLine + "_"
        Next

        mRankLine = ""
        slength = 13
        For i = 0 To slength
            mRankLine = mRankLine + "_"
        Next
        mDistrictLine = ""
        slength = 40
        For i = 0 To slength
            mDistrictLine = mDistrictLine + "_"
        Next
        mBloodGroupLine = ""
        slength = 18
        For i = 0 To slength
            mBloodGroupLine = mBloodGroupLine + "_"
        Next

        mMobileLine = ""
        slength = 11
        For i = 0 To slength
            mMobileLine = mMobileLine + "_"
        Next


        Dim strText As String = ""

        fnt = New Font("Arial", 8, FontStyle.Regular)      '(GDP)
        fntBold = New Font("Arial", 8, FontStyle.Bold)
        fntHead = New Font("Arial", 8, FontStyle.Bold)
        mFontGatePass2 = New Font("Arial", 8, FontStyle.Bold)
        mFontGatePass = New Font("Arial", 10, FontStyle.Bold)

        mFontFooter = New Font("Arial", 7, FontStyle.Regular)
        ' Base step for all geometry. Because top, left, right and mPageHeight are Integers, the
        ' products round: top = left = 0.4 * 38 = 15.2 → 15, right = 345.8 → 346, mPageHeight =
        ' 433.2 → 433.
        mPageWidth = 38

        top = 0.4 * mPageWidth      'For  A4 Paper
        left = 0.4 * mPageWidth
        mTopPos = 0
        mLeftPos = 0

        mPosHeight = 0
        mPosWidth = 0

        mRowHeight = 7

        ' Used as the card's width in DrawRectangle and FillRectangle, not as its right-edge
        ' coordinate.
        right = 9.1 * mPageWidth
        mPageHeight = 11.4 * mPageWidth

        mHeadHeight = 15
        Dim imgWidth As Integer = 20
        Dim mImgX As Short = 95
        Dim timgX As Short = 100


        Dim mFontLine As Integer = 30

        ' With left = 15 the value column is at 95 and the second column at 225.
        Dim mVisitColumn As Integer = left + 80
        Dim mPicColumn As Integer = left + 210


        ''Show Border for First Label
        dv = New DataView
        Dim mCenter As Short
        ' 433 / 2 = 216.5, and conversion to Short rounds half to even, giving 216.
        mCenter = mPageHeight / 2

        ' The 6-pixel frame is centred on the card's edge. The fill drawn next covers its inner
        ' half, so swapping these two calls would change how thick the border looks.
        Using framePen As New Pen(Brushes.Blue, 6)
            e.Graphics.DrawRectangle(framePen, left, top, right, (mPageHeight))
        End Using
        mBrushRect = New SolidBrush(Color.FromArgb(CByte(mColorRed), CByte(mColorGreen), CByte(mColorBlue)))
        e.Graphics.FillRectangle(mBrushRect, left, top, right, (mPageHeight))

        ' Thin outer border pushed out by mRowHeight on every side: origin 8,8 and size 360 by
        ' 447.
        Using outerPen As New Pen(Brushes.Blue, 1)
            e.Graphics.DrawRectangle(outerPen, left - mRowHeight, top - mRowHeight, right + (2 * mRowHeight), mPageHeight + (2 * mRowHeight))
        End Using

        ' With a point location, Center alignment centres the pass-number text horizontally on its
        ' x coordinate.
        Dim HeadFormat As New StringFormat
        HeadFormat.LineAlignment = StringAlignment.Near
        HeadFormat.Alignment = StringAlignment.Center

        Dim farstring As New StringFormat
        farstring.Alignment = StringAlignment.Far


        Dim strSQL As String = ""

        Dim strVisitType As String = ""

        ' Everything from the query to the last draw is guarded. Any exception is shown in a
        ' message box and logged, and the page keeps whatever was drawn before the failure.
        Try
            ' tbl_Parameters is listed with a comma, so it is cross-joined. Each parameters row
            ' yields a result row, and only row 0 is printed. The left joins leave visitor,
            ' company, user and category columns as DBNull when no match exists.
            strSQL = "Select PR.CompanyLogo,PR.CompanyName,PR.CompanyAddress,TR.GatepassID,TR.IssDate,TR.ValidFrom,TR.ValidUpto," & vbLf & _
"VM.VisitorPhoto,isnull(VM.DrivingLicense,'') DrivingLicense,VM.DateofBirth,VM.VisitorName,VM.VisitorPhone,EX.ExtCompanyName as Organization,AD.ExtCompanyAddress as Address,Ad.ExtCompanyCity as City, " & vbLf & _
"AD.ExtCompanyPhone,TR.Purpose,CT.CategoryName as VisitType,PR.Instructions,US.EmpFullName as EmpToMeet,Isnull(DT.CategoryName,'') as Department ,TR.IssuedPassNo" & vbLf & _
", DS.CategoryName as Designation, Remarks From tbl_Parameters PR,tbl_GatepassIssue TR left join tbl_categories CT on TR.VisitType = CT.CategoryId and CT.CategoryType = 'Visit Type' " & vbLf & _
"left join tbl_VisitorMaster VM on TR.VisitorId=VM.VisitorId " & vbLf & _
"left join tbl_ExternalCompany EX on EX.ExtCompanyId = TR.CompanyId " & vbLf & _
"left join tbl_CompanyAddresses AD on AD.ExtCompanyId  = TR.CompanyId and TR.CompanyAddId = AD.AddressId " & vbLf & _
"Left join tbl_Users US on TR.MainEmpToMeet = US.UserId " & vbLf & _
"left join tbl_Categories DT on DT.CategoryId = Us.DepartmentID and DT.CategoryType='Department' " & vbLf & _
"left join tbl_Categories DS on DS.CategoryId = US.DesignationID and DS.CategoryType='Designation' " & vbLf & _
"Where TR.GatepassID = " & intRowid

            dv = clsFuncObj.GetDataset(strSQL).Tables(0).DefaultView

            ' With no row, only the frame and fill appear on the page and the miss is written to
            ' tbl_ErrorLog.
            If dv.Table.Rows.Count > 0 Then

                ' Naming here is inverted: mPosHeight is x, mPosWidth is y, mLeftPos is width and
                ' mTopPos is height, matching DrawImage(img, x, y, w, h). For the logo that gives
                ' x 24.5, y 18.8 and size 326.8 by 212.8.
                mPosWidth = top + (0.1 * mPageWidth)
                mPosHeight = left + (0.25 * mPageWidth)    ' For Logo

                ' For Logo
                mTopPos = 5.6 * mPageWidth
                mLeftPos = 8.6 * mPageWidth


                Dim strLogoFile As String = ""

                ' Both images are read from fixed files under the startup folder. A missing file
                ' is skipped silently by the File.Exists check.
                strLogoFile = Application.StartupPath & "\Images_NG\New.JPG"


                If System.IO.File.Exists(strLogoFile) = True Then
                    Using logoImage As Image = Image.FromFile(strLogoFile)
                        e.Graphics.DrawImage(logoImage, mPosHeight, mPosWidth, mLeftPos, mTopPos)
                    End Using

                End If

                ' For Visitor Photo
                mPosHeight = left + (3.4 * mPageWidth)
                mLeftPos = 3.1 * mPageWidth
                mPosWidth = top + (1.9 * mPageWidth)
                mTopPos = 3.5 * mPageWidth


                If Not IsDBNull(dv(0)("VisitorPhoto")) Then
                    ' DirectCast requires the column to hold a Byte array. Any other type raises
                    ' InvalidCastException, which ends in the Catch.
                    Dim data As Byte() = DirectCast(dv(0)("VisitorPhoto"), Byte())
                    Using mstream As New System.IO.MemoryStream(data)
                        ' Shifts the photo right by 0.12 * 38 = 4.56 and restores x afterwards. The
                        ' stream stays open until the image has been drawn.
                        mPosHeight = mPosHeight + (0.12 * mPageWidth)

                        Using photoImage As Image = System.Drawing.Image.FromStream(mstream)
                            e.Graphics.DrawImage(photoImage, mPosHeight, mPosWidth, mLeftPos, mTopPos)
                        End Using
                        mPosHeight = mPosHeight - (0.12 * mPageWidth)
                        mstream.Close()
                    End Using
                End If

                ' For Gatepass Id

                mPosHeight = left + (2.3 * mPageWidth)
                mLeftPos = 1.5 * mPageWidth
                mPosWidth = top + (1.9 * mPageWidth)
                mTopPos = 1.5 * mPageWidth

                ' Prints ": P" + GatepassID + " - " + IssuedPassNo, centred on x 102.4 at y 87.2.
                e.Graphics.DrawString(": P" & dv(0).Item("GatepassID").ToString & " - " & dv(0)("IssuedPassNo").ToString(), mFontGatePass2, Brushes.Black, mPosHeight, mPosWidth, HeadFormat)

                ' Divider height: 433 / 2 + 14 = 230.5, which rounds to even as 230. The line runs
                ' from x 15 to 15 + 346 = 361.
                mCenter = CShort(mPageHeight / 2 + 14)
                Dim newRight As Integer
                newRight = left
                Using dividerPen As New Pen(Color.Green, 2)
                    e.Graphics.DrawLine(dividerPen, newRight, mCenter, newRight + right, mCenter)
                End Using


                ' First text row at y = 15 + 216.5 + 10 = 241.5, with labels starting at x 25.
                mPosWidth = top + (mPageHeight / 2 + 10)
                mPosHeight = left + 10

                ' Each label is drawn with its underscore run in the label brush. The value is
                ' then drawn in black at a column offset so it sits over the underscores.
                e.Graphics.DrawString("Name" & mNameLine, fntBold, mBrushForFont, mPosHeight, mPosWidth)

                ' A DBNull column prints blank because its ToString is empty. Values are cut to
                ' fixed lengths so they stay within their line: 20 characters here.
                If dv.Item(0).Item("VisitorName").ToString.Length > 20 Then
                    e.Graphics.DrawString("  " + dv.Item(0).Item("VisitorName").ToString.Substring(0, 20), fnt, Brushes.Black, mVisitColumn - 25, mPosWidth)
                Else
                    e.Graphics.DrawString("  " + dv.Item(0).Item("VisitorName").ToString, fnt, Brushes.Black, mVisitColumn - 25, mPosWidth)
                End If


                ' The "Rank" label at x 225 shows the Address column, cut to 17 characters, at x
                ' 255.
                e.Graphics.DrawString("Rank" & mRankLine, fntBold, mBrushForFont, mPicColumn, mPosWidth)
                If dv.Item(0).Item("Address").ToString.Length > 17 Then
                    e.Graphics.DrawString("  " + dv.Item(0).Item("Address").ToString.Substring(0, 17), fnt, Brushes.Black, mPicColumn + 30, mPosWidth)
                Else
                    e.Graphics.DrawString("  " + dv.Item(0).Item("Address").ToString, fnt, Brushes.Black, mPicColumn + 30, mPosWidth)
                End If


                ' Each following row sits mFontLine = 30 units lower.
                mPosWidth = mPosWidth + mFontLine


                ' "District/Unit" shows City, cut to 50 characters, at x 95.
                e.Graphics.DrawString("District/Unit" & mDistrictLine, fntHead, mBrushForFont, mPosHeight, mPosWidth)
                If dv.Item(0).Item("City").ToString.Length > 50 Then
                    e.Graphics.DrawString("  " + dv.Item(0).Item("City").ToString.Substring(0, 50), fnt, Brushes.Black, mVisitColumn, mPosWidth)
                Else
                    e.Graphics.DrawString("  " + dv.Item(0).Item("City").ToString, fnt, Brushes.Black, mVisitColumn, mPosWidth)
                End If

                mPosWidth = mPosWidth + mFontLine

                ' The bottom image is 114 by 114 at x 114 on the current row. It is drawn before
                ' the Blood Group and Mobile No text, so that text lands on top of it.
                mTopPos = 3 * mPageWidth
                Dim op As Integer
                op = 3 * mPageWidth
                mLeftPos = 3 * mPageWidth
                strLogoFile = Application.StartupPath & "\Images_NG\Bottom.jpg"


                If System.IO.File.Exists(strLogoFile) = True Then
                    Using bottomImage As Image = Image.FromFile(strLogoFile)
                        e.Graphics.DrawImage(bottomImage, op, mPosWidth, mLeftPos, mTopPos)
                    End Using
                End If

                ' "Blood Group" shows Purpose, cut to 10 characters.
                e.Graphics.DrawString("Blood Group" & mBloodGroupLine, fntBold, mBrushForFont, mPosHeight, mPosWidth)

                If dv.Item(0).Item("Purpose").ToString.Length > 10 Then
                    e.Graphics.DrawString("  " + dv.Item(0).Item("Purpose").ToString.Substring(0, 10), fnt, Brushes.Black, mVisitColumn, mPosWidth)
                Else
                    e.Graphics.DrawString("  " + dv.Item(0).Item("Purpose").ToString, fnt, Brushes.Black, mVisitColumn, mPosWidth)
                End If

                e.Graphics.DrawString("Mobile No" & mMobileLine, fntBold, mBrushForFont, mPicColumn - 10, mPosWidth)
                ' The key's case differs from the DrivingLicense alias, and DataTable column
                ' lookup falls back to a case-insensitive match. The query's isnull turns a null
                ' licence into an empty string.
                If dv.Item(0).Item("Drivinglicense").ToString.Length > 19 Then
                    e.Graphics.DrawString("  " + dv.Item(0).Item("Drivinglicense").ToString.Substring(0, 19), fnt, Brushes.Black, mPicColumn + 45, mPosWidth)
                Else
                    e.Graphics.DrawString("  " + dv.Item(0).Item("Drivinglicense").ToString, fnt, Brushes.Black, mPicColumn + 45, mPosWidth)
                End If

                ' Footer captions at y = 15 + 380 = 395, in the same two columns as the field
                ' rows. The validity line goes one row lower, at 425, indented to x 89.6.
                mPosHeight = left + 10
                mPosWidth = top + (10 * mPageWidth)
                e.Graphics.DrawString("Holder's Sign.", fntBold, mBrushForFont, mPosHeight, mPosWidth)
                e.Graphics.DrawString("Issuing Authority", fntBold, mBrushForFont, mPicColumn, mPosWidth)
                mPosWidth = mPosWidth + mFontLine

                e.Graphics.DrawString("Validity : Date of Issue to 26.02.2011 ", fntBold, Brushes.Red, mPosHeight + (1.7 * mPageWidth), mPosWidth)

                dv.Dispose()
            Else
                ' A positional insert with no column list, so the values must follow the table's
                ' column order: server time, user id, gate-pass id, step, message, routine, hint
                ' and the first address of this host.
                clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime().ToString("MM/dd/yyyy hh:mm tt") & "'," & SMGLib.myUserId & "," & intRowid & ",'Printing the Gate Pass Header','Data Reader Has no Rows','PrintGatePass Procedure','Check code for printing the Header in gate pass','" + Dns.GetHostByName(Dns.GetHostName).AddressList(0).ToString + "')")
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, SMGLib.strGlbApplicationName)
            ' Quotes in the message and stack trace are doubled to keep the SQL literals valid. If
            ' this insert itself throws, that exception leaves the Catch and reaches the caller.
            clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime().ToString("MM/dd/yyyy hh:mm tt") & "'," & SMGLib.myUserId & "," & intRowid & ",'Printing the Gate Pass Header','" + Replace(ex.Message, "'", "''") + "','PrintGatePass Procedure','" + Replace(ex.StackTrace, "'", "''") + "','" + Dns.GetHostByName(Dns.GetHostName).AddressList(0).ToString + "')")
        Finally
            fnt.Dispose()
            fntBold.Dispose()
            fntHead.Dispose()
            mFontGatePass2.Dispose()
            mFontGatePass.Dispose()
            mFontFooter.Dispose()
            mBrushRect.Dispose()
        End Try

#End Region
    End Sub
#End Region

#Region "Gate Pass Printing  Gate Pass size Ranchi"
    ''' <summary>
    ''' Second layout. It draws only a full-card background image, the photo, the pass number and
    ''' the field values, with no frame, labels or underscore runs. The photo, the number and the
    ''' values move by offsets read from NationalGames.ini. All geometry is Single here, so nothing
    ''' rounds.
    ''' </summary>
    Public Sub Print_National_Games_NEw(ByVal intRowid As Integer, ByVal GPID As Integer, ByVal e As PrintPageEventArgs, ByRef PrintDoc As PrintDocument)

        Dim HeaderFormat As New StringFormat
        HeaderFormat.LineAlignment = StringAlignment.Near
        HeaderFormat.Alignment = StringAlignment.Center

        Dim dv As DataView
        Dim fnt, fntHead, fntBold, mFontFooter As Font
        Dim mPageWidth, left, top, right As Single
        Dim mLeftPos, mTopPos As Single
        Dim mPosWidth, mImgX, mPosHeight, imgWidth As Single
        Dim timgX As Single


        Dim mPicColumn, mVisitColumn, newRight, mCenter, mFontLine As Single
        'Declarartions Of Other variables used in Functions
        Dim mAddress As String
        Dim mFontGap As Single

        Dim farstring As New StringFormat
        farstring.Alignment = StringAlignment.Far

        ' Offsets stay 0 when the settings file is absent.
        Dim mGatePassLeft, mGatePassTop As Single
        mGatePassTop = 0
        mGatePassLeft = 0

        Dim strIniFile As String = ""

        strIniFile = Application.StartupPath & "\NationalGames.ini"

        ' The first line gives the top offset and the second the left offset. The text after the
        ' first "=" is converted to Single, so "Top=5" yields 5. A line without "=" is converted
        ' whole, since IndexOf returns -1. A short file reads Nothing, which Trim turns into "",
        ' and that offset is skipped.
        If System.IO.File.Exists(strIniFile) = True Then
            Using sr As New StreamReader(New FileStream(Application.StartupPath & "\NationalGames.ini", FileMode.Open, FileAccess.Read))

            sr.BaseStream.Seek(0, SeekOrigin.Begin)
            Dim line As String = ""
            Try
                line = Trim(sr.ReadLine)
                If line.Length > 0 Then
                    mGatePassTop = line.Substring(line.IndexOf("=") + 1)
                End If
                line = Trim(sr.ReadLine)
                If line.Length > 0 Then
                    mGatePassLeft = line.Substring(line.IndexOf("=") + 1)
                End If

            Catch ex As Exception
                ' A conversion failure on either line resets both offsets to 0, even one already
                ' read.
                mGatePassTop = 0
                mGatePassLeft = 0
            End Try
            End Using

        End If



        mAddress = ""
        fnt = New Font("Arial", 8, FontStyle.Regular)      '(GDP)
        fntBold = New Font("Arial", 8, FontStyle.Bold)
        fntHead = New Font("Arial", 10, FontStyle.Bold)
        mFontFooter = New Font("Arial", 7, FontStyle.Regular)


        ' Gives top = left = 15.118 and right = 343.9. Here mCenter holds the card height, 430.86.
        mPageWidth = 37.795        'For A5 Paper
        top = 0.4 * mPageWidth
        left = 0.4 * mPageWidth
        mTopPos = 0
        mLeftPos = 0

        mPosHeight = 0
        mPosWidth = 0

        Dim mRowHeight As Single
        mRowHeight = 7

        right = 9.1 * mPageWidth
        mCenter = 11.4 * mPageWidth


        '              Font Height 
        mFontGap = 15

        'Declaration   for display of Photo
        imgWidth = 20
        mImgX = 95
        timgX = 100

        mFontLine = 32



        ' Column names are swapped relative to the first layout: mPicColumn is the left value
        ' column (105.1) and mVisitColumn the right one (235.1).
        mPicColumn = left + 90
        mVisitColumn = left + 220


        dv = New DataView

        newRight = mCenter / 2

        Dim strSQL As String = ""
        Dim strVisitType As String = ""


        Try
            strSQL = "Select PR.CompanyLogo,PR.CompanyName,PR.CompanyAddress,TR.GatepassID,TR.IssDate,TR.ValidFrom,TR.ValidUpto," & vbLf & _
    "VM.VisitorPhoto,isnull(VM.DrivingLicense,'') DrivingLicense,VM.DateofBirth,VM.VisitorName,VM.VisitorPhone,EX.ExtCompanyName as Organization,AD.ExtCompanyAddress as Address,Ad.ExtCompanyCity as City, " & vbLf & _
    "AD.ExtCompanyPhone,TR.Purpose,CT.CategoryName as VisitType,PR.Instructions,US.EmpFullName as EmpToMeet,Isnull(DT.CategoryName,'') as Department ,TR.IssuedPassNo" & vbLf & _
    ", DS.CategoryName as Designation, Remarks From tbl_Parameters PR,tbl_GatepassIssue TR left join tbl_categories CT on TR.VisitType = CT.CategoryId and CT.CategoryType = 'Visit Type' " & vbLf & _
    "left join tbl_VisitorMaster VM on TR.VisitorId=VM.VisitorId " & vbLf & _
    "left join tbl_ExternalCompany EX on EX.ExtCompanyId = TR.CompanyId " & vbLf & _
    "left join tbl_CompanyAddresses AD on AD.ExtCompanyId  = TR.CompanyId and TR.CompanyAddId = AD.AddressId " & vbLf & _
    "Left join tbl_Users US on TR.MainEmpToMeet = US.UserId " & vbLf & _
    "left join tbl_Categories DT on DT.CategoryId = Us.DepartmentID and DT.CategoryType='Department' " & vbLf & _
    "left join tbl_Categories DS on DS.CategoryId = US.DesignationID and DS.CategoryType='Designation' " & vbLf & _
    "Where TR.GatepassID = " & intRowid

            dv = clsFuncObj.GetDataset(strSQL).Tables(0).DefaultView


            If dv.Table.Rows.Count > 0 Then
                ' The background image is drawn at 24.57,18.9 with size 362.8 by 449.8, first, so
                ' every later draw lands on top of it.
                mPosWidth = top + (0.1 * mPageWidth)
                mPosHeight = left + (0.25 * mPageWidth)    ' For Logo


                mTopPos = mCenter + (0.5 * mPageWidth)
                mLeftPos = right + (0.5 * mPageWidth)


                strIniFile = Application.StartupPath & "\Images_NG\ImgRanchi.jpg"


                If System.IO.File.Exists(strIniFile) = True Then
                    Using backImage As Image = Image.FromFile(strIniFile)
                        e.Graphics.DrawImage(backImage, mPosHeight, mPosWidth, mLeftPos, mTopPos)
                    End Using
                End If

                ' Photo at x 152.2 + left offset and y 89.9 + top offset, size 124.7 by 120.7. The
                ' first layout's 4.56 nudge is applied on top of that.
                mPosHeight = left + (3.6 * mPageWidth) + mGatePassLeft + 1
                mLeftPos = 3.3 * mPageWidth
                mPosWidth = top + (1.9 * mPageWidth) + mGatePassTop + 2
                mTopPos = (3.3 * mPageWidth) - 4



                If Not IsDBNull(dv(0)("VisitorPhoto")) Then
                    Dim data As Byte() = DirectCast(dv(0)("VisitorPhoto"), Byte())
                    Using mstream As New System.IO.MemoryStream(data)
                        mPosHeight = mPosHeight + (0.12 * mPageWidth)

                        Using photoImage As Image = System.Drawing.Image.FromStream(mstream)
                            e.Graphics.DrawImage(photoImage, mPosHeight, mPosWidth, mLeftPos, mTopPos)
                        End Using
                        mPosHeight = mPosHeight - (0.12 * mPageWidth)
                        mstream.Close()
                    End Using
                End If

                ' For Gatepass Id

                mPosHeight = left + (2.3 * mPageWidth) + mGatePassLeft - 10
                mLeftPos = 1.5 * mPageWidth
                mPosWidth = top + (1.9 * mPageWidth) + mGatePassTop - 3
                mTopPos = 1.5 * mPageWidth

                e.Graphics.DrawString("P" & dv(0).Item("GatepassID").ToString & " - " & dv(0)("IssuedPassNo").ToString(), fntBold, Brushes.Black, mPosHeight, mPosWidth)

                newRight = mCenter / 2 + 14
                Dim intLeft As Integer
                intLeft = left
                ' First value row at y ≈ 15.12 + 215.43 + 20 = 250.55, plus the top offset.
                mPosWidth = top + mCenter / 2 + 20 + mGatePassTop


                mPosHeight = left
                ' The columns are local, so the left offset is added once per call and does not
                ' pile up across pages.
                mPicColumn = mPicColumn + mGatePassLeft
                mVisitColumn = mVisitColumn + mGatePassLeft

                If dv.Item(0).Item("VisitorName").ToString.Length > 20 Then
                    e.Graphics.DrawString("  " + dv.Item(0).Item("VisitorName").ToString.Substring(0, 20), fnt, Brushes.Black, mPicColumn - 25, mPosWidth)
                Else
                    e.Graphics.DrawString("  " + dv.Item(0).Item("VisitorName").ToString, fnt, Brushes.Black, mPicColumn - 25, mPosWidth)
                End If

                If dv.Item(0).Item("Address").ToString.Length > 17 Then
                    e.Graphics.DrawString("  " + dv.Item(0).Item("Address").ToString.Substring(0, 17), fnt, Brushes.Black, mVisitColumn + 30, mPosWidth)
                Else
                    e.Graphics.DrawString("  " + dv.Item(0).Item("Address").ToString, fnt, Brushes.Black, mVisitColumn + 30, mPosWidth)
                End If

                ' Rows here are 32 apart.
                mPosWidth = mPosWidth + mFontLine

                If dv.Item(0).Item("City").ToString.Length > 50 Then
                    e.Graphics.DrawString("  " + dv.Item(0).Item("City").ToString.Substring(0, 50), fnt, Brushes.Black, mPicColumn, mPosWidth)
                Else
                    e.Graphics.DrawString("  " + dv.Item(0).Item("City").ToString, fnt, Brushes.Black, mPicColumn, mPosWidth)
                End If


                mPosWidth = mPosWidth + mFontLine

                ' Purpose is cut to 7 characters in this layout, against 10 in the first.
                If dv.Item(0).Item("Purpose").ToString.Length > 7 Then
                    e.Graphics.DrawString("  " + dv.Item(0).Item("Purpose").ToString.Substring(0, 7), fnt, Brushes.Black, mPicColumn, mPosWidth)
                Else
                    e.Graphics.DrawString("  " + dv.Item(0).Item("Purpose").ToString, fnt, Brushes.Black, mPicColumn, mPosWidth)
                End If

                If dv.Item(0).Item("Drivinglicense").ToString.Length > 19 Then
                    e.Graphics.DrawString("  " + dv.Item(0).Item("Drivinglicense").ToString.Substring(0, 19), fnt, Brushes.Black, mVisitColumn, mPosWidth)
                Else
                    e.Graphics.DrawString("  " + dv.Item(0).Item("Drivinglicense").ToString, fnt, Brushes.Black, mVisitColumn, mPosWidth)
                End If



                dv.Dispose()
            Else
                ' Same positional error-log insert as the first layout, so a missing gate pass is
                ' recorded the same way.
                clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime().ToString("MM/dd/yyyy hh:mm tt") & "'," & SMGLib.myUserId & "," & intRowid & ",'Printing the Gate Pass Header','Data Reader Has no Rows','PrintGatePass Procedure','Check code for printing the Header in gate pass','" + Dns.GetHostByName(Dns.GetHostName).AddressList(0).ToString + "')")
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, SMGLib.strGlbApplicationName)
            clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime().ToString("MM/dd/yyyy hh:mm tt") & "'," & SMGLib.myUserId & "," & intRowid & ",'Printing the Gate Pass Header','" + Replace(ex.Message, "'", "''") + "','PrintGatePass Procedure','" + Replace(ex.StackTrace, "'", "''") + "','" + Dns.GetHostByName(Dns.GetHostName).AddressList(0).ToString + "')")
        Finally
            fnt.Dispose()
            fntBold.Dispose()
            fntHead.Dispose()
            mFontFooter.Dispose()
        End Try


    End Sub

#End Region


End Class
