Imports System.Data
Imports System
Imports System.IO
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Drawing.Drawing2D
Imports System.Security.Permissions
Imports System.Net
''' <summary>
''' Lists the current site's gate passes in a read-only grid with a tick column, and prints the
''' ticked ones onto pre-printed cards, four cards to a page. On load, FillGrid builds a
''' site-filtered query and FillGrid_Local binds the result. The context menu ticks every row,
''' clears every row or starts a print. MnuPrint_Click resets the shared counters RecCount, mCount
''' and PassCounter, counts ticked rows into mCheckCount and calls PrintDocument1.Print; PrintPage
''' then runs once per page and resumes from those counters. For each ticked row PrintPage picks one
''' of four card routines by mCount, and each routine reads the offset file, queries one pass by
''' GatepassID and draws its background image, photo, pass number and text in its own quadrant.
''' </summary>
Public Class frm_BRISATIA_summary

    ''' <summary>
    ''' Shared data helper: GetDataset supplies the grid rows in FillGrid_Local and the single pass
    ''' row in each card routine.
    ''' </summary>
    Dim clsFuncObj As New clsFunctions
    ''' <summary>
    ''' Used only to run the error-log inserts issued by the card routines.
    ''' </summary>
    Dim clsProcObj As New clsProcedures
    ''' <summary>
    ''' Cards drawn so far in the current print job. PrintPage ends the job when this reaches
    ''' mCheckCount, and both MnuPrint_Click and the end of a job set it back to 0.
    ''' </summary>
    Dim PassCounter As Integer = 0
    Private mColorRed As Integer = 245
    Private mColorGreen As Integer = 245
    Private mColorBlue As Integer = 245
    ''' <summary>
    ''' These three values are combined into mBrushForFont in MnuPrint_Click through CByte, so each
    ''' must stay between 0 and 255 or CByte throws an OverflowException before printing starts.
    ''' </summary>
    Private mFontBrushRed As Integer = 102
    Private mFontBrushGreen As Integer = 51
    Private mFontBrushBlue As Integer = 0
    ''' <summary>
    ''' Rebuilt on every print request from the mFontBrush fields, which are 102, 51 and 0 as
    ''' declared.
    ''' </summary>
    Dim mBrushForFont As SolidBrush
    ''' <summary>
    ''' Grid row index where the next PrintPage call resumes its scan; being Int16 it can count only
    ''' up to 32767.
    ''' </summary>
    Dim RecCount As Int16 = 0
    ''' <summary>
    ''' Ticked rows counted by MnuPrint_Click just before printing; PrintPage treats this as the
    ''' total number of cards in the job.
    ''' </summary>
    Dim mCheckCount As Integer = 0

    ''' <summary>
    ''' These five strings are refilled with underscores by MnuPrint_Click on every print request.
    ''' </summary>
    Dim mNameLine As String = ""
    Dim mRankLine As String = ""
    Dim mDistrictLine As String = ""
    Dim mBloodGroupLine As String = ""
    Dim mMobileLine As String = ""
    ''' <summary>
    ''' Position of the next card on the current page, 0 to 3. PrintPage uses it to choose the
    ''' quadrant routine and sets it back to 0 after the fourth card or at the end of the job.
    ''' </summary>
    Dim mCount As Integer = 0

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Builds the grid query for the site in GI_SiteID and hands it to FillGrid_Local, which does
    ''' the binding and reports its own errors.
    ''' </summary>
    Private Sub FillGrid()
        Dim RsView As New DataSet
        Dim clsFuncObj As New clsFunctions
        ' An exception raised while building the query is discarded here without a message, and
        ' the grid keeps whatever it showed before.
        Try
            Dim strSql As String
            strSql = ""

            ' The inner query puts GatepassID first, which FillGrid_Local hides as column 0 while
            ' PrintPage still reads it by name. It returns sel as a bit cast from 1, so every pass
            ' starts ticked and the grid shows that column as check boxes. Left outer joins keep a
            ' pass even when its visitor, company, address or category row is absent; those
            ' columns then come back null. TBL_Categories is joined twice, filtered by
            ' CategoryType, to give separate visit type and visitor type names. The outer Where
            ' 1=1 keeps every inner row, so any condition appended later must begin with And.
            strSql = "SELECT * FROM ( " & vbLf & _
                            "Select GP.GatepassID ,Cast(1 as bit) as sel,VM.VisitorName as VisitorName,CNT.ExtCompanyName as Organization,CAD.ExtCompanyAddress as Address,VT1.CategoryName as VisitType,VT2.CategoryName as VisitorType,GP.Purpose,GP.IssDate,GP.ValidFrom,GP.ValidUpto,IsValid as Active" & _
                            " From TBL_GatePassIssue as GP " & vbLf & _
                            "Left Outer Join TBL_VisitorMaster as VM on VM.VisitorID=GP.VisitorID " & vbLf & _
                            "Left Outer Join TBL_ExternalCompany as CNT on CNT.ExtCompanyID=GP.CompanyID" & vbLf & _
                            "Left Outer Join (Select CategoryID,CategoryName From TBL_Categories Where CategoryType='Visit Type') as VT1 On VT1.CategoryID=GP.VisitType " & vbLf & _
                            "Left Outer Join (Select CategoryID,CategoryName From TBL_Categories Where CategoryType='Visitor Type') as VT2 On VT2.CategoryID=GP.VisitorType " & vbLf & _
                            "Left Outer Join TBL_CompanyAddresses as CAD on CAD.ExtCompanyID=GP.CompanyID and CAD.AddressID=GP.CompanyAddID  Where GP.SiteID = " & GI_SiteID & vbLf & _
                            ") as GATEPASS Where 1=1 "

            ' Passing dtgMainGrid matters: FillGrid_Local recognises that control name and updates
            ' the record total through SetTotalrecord.
            FillGrid_Local(dtgMainGrid, strSql)

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Runs strSql through GetDataset and binds the first table to MainGrid, then hides column 0,
    ''' formats date columns and updates the record total for known grid names. A Nothing result
    ''' jumps straight to GoOut and leaves the grid untouched, while a result with no rows leaves
    ''' the grid cleared. Errors are shown in a message box titled with strGlbApplicationName and
    ''' are not raised to the caller.
    ''' </summary>
    Public Sub FillGrid_Local(ByRef MainGrid As DataGridView, ByVal strSql As String)
        Dim rsView As New DataSet
        Try
            rsView = clsFuncObj.GetDataset(strSql)

            If rsView Is Nothing Then GoTo GoOut
            ' DataSource is set to Nothing before Rows.Clear because clearing the rows of a
            ' data-bound DataGridView throws an InvalidOperationException.
            MainGrid.DataSource = Nothing
            MainGrid.Rows.Clear()

            If rsView.Tables(0).Rows.Count > 0 Then
                Dim irowcount As Int16

                MainGrid.DataSource = rsView.Tables(0)



                ' Column 0 is hidden on the assumption that every query passed in starts with its
                ' key column, as the FillGrid query does with GatepassID.
                MainGrid.Columns(0).Visible = False

                For irowcount = 0 To MainGrid.Columns.Count - 1
                    ' ValueType comes from the bound DataTable, so only columns the database
                    ' returns as DateTime, such as IssDate, ValidFrom and ValidUpto here, get the
                    ' day, abbreviated month and four-digit year format.
                    If MainGrid.Columns(irowcount).ValueType Is GetType(System.DateTime) Then
                        MainGrid.Columns(irowcount).DefaultCellStyle.Format = "dd-MMM-yyyy"
                    End If
                Next
                ' The test is an exact, case-sensitive substring match on the whole company-list
                ' query text. The query built by FillGrid does not contain it, so this branch is
                ' skipped for this form's grid.
                If strSql.Contains("select Ex.ExtCompanyId, Ex.ExtCompanyName AS Organization,Ad.ExtCompanyAddress as Address,Ad.ExtCompanyCity as City,Ad.ExtCompanyPhone as Phone,Ex.IsBlackListed  as Blacklist,AddressId from tbl_ExternalCompany Ex left join tbl_CompanyAddresses Ad on Ex.ExtCompanyId = Ad.ExtCompanyId ") Then
                    MainGrid.Columns(6).Visible = False
                    MainGrid.Columns(5).Width = 45
                End If
                ' The total is set from the bound row count, so it reflects the rows returned and
                ' not the ticked ones.
                If MainGrid.Name = "VISITOR HISTORY" Or MainGrid.Name = "dtgMainGrid" Or MainGrid.Name = "dtgVisitorGrid" Or MainGrid.Name = "dtgVisitorHistory" Then
                    SetTotalrecord(True, MainGrid.Rows.Count)
                End If

            End If
            ' Leaving the Try through GoTo still runs the Finally block first, so the DataSet is
            ' disposed on every path.
            GoTo GoOut
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, strGlbApplicationName)
        Finally
            ' rsView is Nothing here when GetDataset returned Nothing, hence the check.
            If rsView IsNot Nothing Then rsView.Dispose()
        End Try
GoOut:
    End Sub

    ''' <summary>
    ''' The grid is filled once when the form loads, and all ticks and print counters work on that
    ''' single load.
    ''' </summary>
    Private Sub frm_BRISATIA_summary_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FillGrid()

    End Sub

    ''' <summary>
    ''' Prepares all the state that PrintPage depends on and then prints. It resets RecCount,
    ''' rebuilds the brush and the underscore lines, counts ticked rows, resets PassCounter and
    ''' mCount, and calls Print only when at least one row is ticked. With none ticked, nothing
    ''' happens and no message is shown.
    ''' </summary>
    Private Sub MnuPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuPrint.Click
        Dim i As Integer
        RecCount = 0
        mBrushForFont = New SolidBrush(Color.FromArgb(CByte(mFontBrushRed), CByte(mFontBrushGreen), CByte(mFontBrushBlue)))

        Dim blnIsChecked As Boolean
        Dim Spaces As Integer = 0
        mNameLine = ""
        ' Each loop runs from 0 to Spaces inclusive, so it appends Spaces + 1 underscores: 26 for
        ' the name line, and 14, 41, 19 and 12 for the others.
        Spaces = 25
        For j As Integer = 0 To Spaces
            mNameLine = mNameLine + "_"
        Next

        mRankLine = ""
        Spaces = 13
        For j As Integer = 0 To Spaces
            mRankLine = mRankLine + "_"
        Next

        mDistrictLine = ""
        Spaces = 40
        For j As Integer = 0 To Spaces
            mDistrictLine = mDistrictLine + "_"
        Next

        mBloodGroupLine = ""
        Spaces = 18
        For j As Integer = 0 To Spaces
            mBloodGroupLine = mBloodGroupLine + "_"
        Next

        mMobileLine = ""
        Spaces = 11
        For j As Integer = 0 To Spaces
            mMobileLine = mMobileLine + "_"
        Next
        mCheckCount = 0
        blnIsChecked = False
        For i = 0 To dtgMainGrid.Rows.Count - 1
            ' CType turns the cell value into a Boolean. A DBNull in the sel cell would throw
            ' InvalidCastException here, but the FillGrid query always returns sel as a cast
            ' constant, never null.
            If CType(dtgMainGrid.Rows(i).Cells("sel").Value, Boolean) = True Then
                blnIsChecked = True
                mCheckCount = mCheckCount + 1
            End If
        Next

        ' These must be zero before Print because the first PrintPage call continues from their
        ' current values; RecCount was reset above for the same reason.
        PassCounter = 0
        mCount = 0

        ' Print does not return until PrintPage has been raised for every page, that is, until a
        ' call leaves HasMorePages False.
        If mCheckCount > 0 Then
            PrintDocument1.Print()
        End If

    End Sub

    ''' <summary>
    ''' Writes 1 into every sel cell so that all rows count as ticked for the next print.
    ''' </summary>
    Private Sub mnuSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelect.Click
        For i As Integer = 0 To dtgMainGrid.Rows.Count - 1
            dtgMainGrid.Rows(i).Cells("sel").Value = 1
        Next
    End Sub

    ''' <summary>
    ''' Writes 0 into every sel cell; with nothing ticked, MnuPrint_Click will not start a print.
    ''' </summary>
    Private Sub mnuDeSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDeSelect.Click
        For i As Integer = 0 To dtgMainGrid.Rows.Count - 1
            dtgMainGrid.Rows(i).Cells("sel").Value = 0
        Next
    End Sub

    ''' <summary>
    ''' Called once per page. It scans rows from RecCount and draws each ticked row as the next
    ''' card. It ends the job when PassCounter reaches mCheckCount; after four cards it asks for
    ''' another page and stops, so the next call resumes at the following row. Example with six
    ''' rows, all ticked: page one draws rows 0 to 3 in quadrants 0 to 3. At row 3 mCount hits 4,
    ''' RecCount goes from 3 to 4 and HasMorePages is set. Page two draws rows 4 and 5, PassCounter
    ''' reaches 6 and the job ends.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim i As Integer
        ' If the scan runs off the end of the grid before PassCounter reaches mCheckCount, for
        ' example when ticks change after counting, HasMorePages keeps its default False and the
        ' job ends after this page.
        For i = RecCount To dtgMainGrid.Rows.Count - 1

            If dtgMainGrid.Rows(i).Cells("sel").Value = True Then
                ' mCount chooses the quadrant: 0 top left, 1 top right, 2 bottom left, 3 bottom
                ' right, matching the origins computed in the four routines.
                Select Case mCount
                    Case 0
                        ' Every routine receives the row's GatepassID as intRowid; the second
                        ' argument is always 1.
                        Print_National_Games_1(CType(dtgMainGrid.Rows(i).Cells("GatepassID").Value, Integer), 1, e, PrintDocument1)
                    Case 1
                        Print_National_Games_2(CType(dtgMainGrid.Rows(i).Cells("GatepassID").Value, Integer), 1, e, PrintDocument1)
                    Case 2
                        Print_National_Games_3(CType(dtgMainGrid.Rows(i).Cells("GatepassID").Value, Integer), 1, e, PrintDocument1)
                    Case 3
                        Print_National_Games_4(CType(dtgMainGrid.Rows(i).Cells("GatepassID").Value, Integer), 1, e, PrintDocument1)
                End Select
                mCount = mCount + 1
                PassCounter = PassCounter + 1

                ' This test comes before the page-full test so that a final page with fewer than
                ' four cards ends the job. The counters are zeroed so a later print starts clean.
                If mCheckCount = PassCounter Then
                    mCount = 0
                    PassCounter = 0
                    e.HasMorePages = False
                    Exit Sub
                End If

                ' After the fourth card, mCount returns to 0 so the next page starts at the top
                ' left quadrant.
                If mCount = 4 Then
                    mCount = 0
                    If dtgMainGrid.RowCount > PassCounter Then
                        ' The Exit Sub skips the RecCount increment at the bottom of the loop, so
                        ' it is done here; otherwise the next page would redraw this row.
                        RecCount = RecCount + 1
                        e.HasMorePages = True
                        Exit Sub
                    End If
                End If

            End If
            ' Unticked rows also advance RecCount, so the next page never rescans rows already
            ' passed.
            RecCount = RecCount + 1
        Next
    End Sub

    'Start:: Printing a Report for New Ranchi

    Private Sub Print_National_Games_1(ByVal intRowid As Integer, ByVal GPID As Integer, ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByRef PrintDoc As System.Drawing.Printing.PrintDocument)
        ' Draws one pass as the top left card. It loads the two offsets from NationalGames.ini,
        ' sets up fonts and the card origin, and queries the pass by intRowid. When the pass is
        ' found, it draws the background image, the photo, the pass number and the text fields. A
        ' missing pass or any exception is written to tbl_ErrorLog, and an exception also shows a
        ' message box. The other three routines repeat these steps with a different origin.
        Dim format As New StringFormat
        format.LineAlignment = StringAlignment.Near
        format.Alignment = StringAlignment.Center
        Dim vw As DataView
        Dim oFont As Font
        Dim oFont5 As Font
        Dim oFont10 As Font
        Dim oFont7 As Font

        Dim X, Y, Ye, H, W, XPhoto, YPhoto, WPhoto, HPhoto, XLogo, YLogo, WLogo, HLogo As Single
        Dim strLogoFile As String
        Dim oStringFormatRight As New System.Drawing.StringFormat
        oStringFormatRight.Alignment = StringAlignment.Far
        Dim oLine As String
        Dim strDate As String
        Dim Dow As String
        Dim YLine, XLine, HLine As Single
        Dim Slogan As String
        Dim strPath As String
        Dim OffSet As Single = 0.0F
        Dim OffSet2 As Single = 0.0F


        strLogoFile = ""
        ' The file is read by position, not by key. The text after the first "=" on line one
        ' becomes OffSet, added to every Y below; on line two it becomes OffSet2, added to every
        ' X. A line "Top=5" gives 5. A line with no "=" is converted whole, since IndexOf returns
        ' -1 and the substring starts at 0.
        strLogoFile = Application.StartupPath & "\NationalGames.ini"
        If System.IO.File.Exists(strLogoFile) = True Then
            Dim objFile As New StreamReader(New FileStream(Application.StartupPath & "\NationalGames.ini", FileMode.Open, FileAccess.Read))
            objFile.BaseStream.Seek(0, SeekOrigin.Begin)
            Dim sline As String = ""
            Try
                sline = Trim(objFile.ReadLine())
                ' A missing or blank line leaves its offset at 0, since Trim of Nothing gives an
                ' empty string.
                If sline.Length > 0 Then
                    OffSet = sline.Substring(sline.IndexOf("=") + 1)
                End If
                sline = Trim(objFile.ReadLine())
                If sline.Length > 0 Then
                    OffSet2 = sline.Substring(sline.IndexOf("=") + 1)
                End If
            Catch ex As Exception
                ' Any text that will not convert to Single resets both offsets to 0, even one
                ' already read from the first line. With no file at all, both stay 0.
                OffSet = 0.0F
                OffSet2 = 0.0F
            Finally
                objFile.Close()
            End Try
        End If

        Slogan = ""
        ' oFont draws the field text and the bold oFont5 draws the pass number.
        oFont = New Font("Arial", 8, FontStyle.Regular)
        oFont5 = New Font("Arial", 8, FontStyle.Bold)
        oFont10 = New Font("Arial", 10, FontStyle.Bold)
        oFont7 = New Font("Arial", 7, FontStyle.Regular)

        ' Every position and size below is a multiple of this factor; for example, 0.4 gives about
        ' 15.12 and 11.4 gives about 430.86.
        Dim conversion As Single = 37.795F

        'Heading Section

        H = 9.1 * conversion
        W = 11.4 * conversion
        ' Card origin for this quadrant is about (15.12, 15.12). The other routines move X to 11.1
        ' times conversion (about 419.52) and Y to 13.4 times it (about 506.45).
        X = (0.4 * conversion)
        Y = (0.4 * conversion)

        Ye = 15
        XPhoto = 0
        YPhoto = 0


        XLogo = 0
        YLogo = 7

        WLogo = 0
        HLogo = 0

        Dim HText As Single = 20
        ' YSpace is the gap between text rows. XLine1 and XLine3 are the left and right text
        ' columns, 90 and 220 to the right of the card origin.
        Dim HTran As Single = 95
        Dim STran As Single = 100
        Dim YSpace As Single = 32
        Dim XLine1 As Single = X + 90
        Dim XLine3 As Single = X + 220

        vw = New DataView
        Dim mVLine As Single = W / 2


        Dim StringForPhoto As String = ""
        Dim StringForSiteVisitor As String = ""

        Try

            StringForPhoto = "Select PR.CompanyLogo,PR.CompanyName,PR.CompanyAddress,TR.GatepassID,TR.IssDate,TR.ValidFrom,TR.ValidUpto," & vbLf & _
                                      "VM.VisitorPhoto,isnull(VM.DrivingLicense,'') DrivingLicense,VM.DateofBirth,VM.VisitorName,VM.VisitorPhone," & _
                                      "EX.ExtCompanyName as Organization,AD.ExtCompanyAddress as Address,Ad.ExtCompanyCity as City, " & vbLf & _
                                      "AD.ExtCompanyPhone,TR.Purpose,CT.CategoryName as VisitType,PR.Instructions,US.EmpFullName as EmpToMeet,Isnull(DT.CategoryName,'') as Department ,TR.IssuedPassNo" & vbLf & _
                                      ", DS.CategoryName as Designation, Remarks From tbl_Parameters PR,tbl_GatepassIssue TR left join tbl_categories CT on TR.VisitType = CT.CategoryId and CT.CategoryType = 'Visit Type' " & vbLf & _
                                      "left join tbl_VisitorMaster VM on TR.VisitorId=VM.VisitorId " & vbLf & _
                                      "left join tbl_ExternalCompany EX on EX.ExtCompanyId = TR.CompanyId " & vbLf & _
                                      "left join tbl_CompanyAddresses AD on AD.ExtCompanyId  = TR.CompanyId and TR.CompanyAddId = AD.AddressId " & vbLf & _
                                      "Left join tbl_Users US on TR.MainEmpToMeet = US.UserId " & vbLf & _
                                      "left join tbl_Categories DT on DT.CategoryId = Us.DepartmentID and DT.CategoryType='Department' " & vbLf & _
                                      "left join tbl_Categories DS on DS.CategoryId = US.DesignationID and DS.CategoryType='Designation' " & vbLf & _
                                      "Where TR.GatepassID = " & intRowid

            ' The query joins tbl_Parameters with no condition, so it returns one row per
            ' parameter row and only the first is read. If GetDataset returns Nothing, the Tables
            ' access throws and the Catch below logs it.
            vw = clsFuncObj.GetDataset(StringForPhoto).Tables(0).DefaultView

            ' A pass with no row is logged instead of drawn. Its card position stays blank on the
            ' page because PrintPage still counts it.
            If vw.Table.Rows.Count > 0 Then

                'CR Logo

                YLogo = Y + (0.1 * conversion)
                ' The background image is drawn H + 0.5 conversion wide (about 362.83) and W + 0.5
                ' conversion tall (about 449.76). It starts 0.25 conversion right of the origin
                ' and 0.1 conversion below it. If the file is absent, the card prints without it.
                XLogo = X + (0.25 * conversion)
                HLogo = W + (0.5 * conversion)
                WLogo = H + (0.5 * conversion)
                strPath = Application.StartupPath & "\Images_NG\ImgRanchi.jpg"

                If System.IO.File.Exists(strPath) = True Then
                    Using imgLogo As Drawing.Image = Image.FromFile(strPath)
                        e.Graphics.DrawImage(imgLogo, XLogo, YLogo, WLogo, HLogo)
                    End Using
                End If

                'Visitor Photo at CR

                XPhoto = X + 3.6 * conversion + OffSet2 + 1
                ' The photo box is 3.3 conversion wide (about 124.72) and 9 more than that tall.
                ' It sits 3.6 conversion right of the origin and 1.9 conversion below it, moved by
                ' both offsets.
                WPhoto = 3.3 * conversion
                YPhoto = Y + (1.9 * conversion) + OffSet + 2
                HPhoto = (3.3 * conversion) + 9

                ' A null photo leaves the box empty. Bytes that do not decode as an image make
                ' FromStream throw; that skips every field drawn after it on this card and logs
                ' the error.
                If Not IsDBNull(vw.Item(0).Item("VisitorPhoto")) Then

                    Dim Img() As Byte
                    Dim mstream As MemoryStream
                    Img = vw.Item(0).Item("VisitorPhoto")
                    mstream = New MemoryStream(Img)

                    ' The photo is drawn 0.12 conversion (about 4.54) right of the computed box,
                    ' and XPhoto is put back afterwards.
                    XPhoto = XPhoto + 0.12 * conversion
                    'Logic for drawing the image from image file to print 
                    Using imgPhoto As Drawing.Image = Drawing.Image.FromStream(mstream)
                        e.Graphics.DrawImage(imgPhoto, XPhoto, YPhoto, WPhoto, HPhoto)
                    End Using
                    XPhoto = XPhoto - 0.12 * conversion
                    mstream.Close()
                End If

                'Issue No at CR

                XLine = X + 2.3 * conversion + OffSet2 - 10
                ' The pass number reads "P", GatepassID, " - ", IssuedPassNo. GatepassID 42 with
                ' IssuedPassNo 7 prints "P42 - 7", and a null IssuedPassNo prints "P42 - ". It
                ' sits 5 above the photo top, since the photo adds 2 and this subtracts 3.
                WPhoto = 1.5 * conversion
                YLine = Y + (1.9 * conversion) + OffSet - 3
                HPhoto = 1.5 * conversion
                e.Graphics.DrawString("P" & vw.Item(0).Item("GatepassID").ToString + " - " + vw.Item(0).Item("IssuedPassNo").ToString(), oFont5, Brushes.Black, XLine, YLine)

                'Visitor Name and Photo Section 
                mVLine = W / 2 + 14
                ' The text block starts half a card width below the origin, plus 20 and OffSet.
                ' For this card with zero offsets that is about 15.12 + 215.43 + 20 = 250.55.
                Dim intX As Integer = X
                Dim intY As Single = Y + W / 2 + 20 + OffSet

                XLine = X
                ' Both text columns get OffSet2 here once, so all fields drawn below move sideways
                ' together.
                XLine1 = XLine1 + OffSet2
                XLine3 = XLine3 + OffSet2

                'Visitor Name, Organisation and Address on second page
                'Start
                If vw.Item(0).Item("VisitorName").ToString.Length > 20 Then
                    ' Each field is cut to a fixed length and prefixed with two spaces before
                    ' drawing. The first row holds name (20) and address (17), the second row city
                    ' (50), and the third row purpose (7) and licence (19). A 25-character name
                    ' prints its first 20, and null fields print as blanks.
                    e.Graphics.DrawString("  " + vw.Item(0).Item("VisitorName").ToString.Substring(0, 20), oFont, Brushes.Black, XLine1 - 25, intY)
                Else
                    e.Graphics.DrawString("  " + vw.Item(0).Item("VisitorName").ToString, oFont, Brushes.Black, XLine1 - 25, intY)
                End If

                If vw.Item(0).Item("Address").ToString.Length > 17 Then
                    e.Graphics.DrawString("  " + vw.Item(0).Item("Address").ToString.Substring(0, 17), oFont, Brushes.Black, XLine3 + 30, intY)
                Else
                    e.Graphics.DrawString("  " + vw.Item(0).Item("Address").ToString, oFont, Brushes.Black, XLine3 + 30, intY)
                End If
                ' Rows are 32 apart, so with zero offsets on this card they fall at about 250.55,
                ' 282.55 and 314.55.
                intY = intY + YSpace

                If vw.Item(0).Item("City").ToString.Length > 50 Then
                    e.Graphics.DrawString("  " + vw.Item(0).Item("City").ToString.Substring(0, 50), oFont, Brushes.Black, XLine1, intY)
                Else
                    e.Graphics.DrawString("  " + vw.Item(0).Item("City").ToString, oFont, Brushes.Black, XLine1, intY)
                End If
                intY = intY + YSpace
                If vw.Item(0).Item("Purpose").ToString.Length > 7 Then
                    e.Graphics.DrawString("  " + vw.Item(0).Item("Purpose").ToString.Substring(0, 7), oFont, Brushes.Black, XLine1, intY)
                Else
                    e.Graphics.DrawString("  " + vw.Item(0).Item("Purpose").ToString, oFont, Brushes.Black, XLine1, intY)
                End If
                If vw.Item(0).Item("Drivinglicense").ToString.Length > 19 Then
                    e.Graphics.DrawString("  " + vw.Item(0).Item("Drivinglicense").ToString.Substring(0, 19), oFont, Brushes.Black, XLine3, intY)
                Else
                    e.Graphics.DrawString("  " + vw.Item(0).Item("Drivinglicense").ToString, oFont, Brushes.Black, XLine3, intY)
                End If


                vw.Dispose()
            Else
                ' The insert lists no columns, so its values must match the column order of
                ' tbl_ErrorLog. They are: server time as month/day/year on a 12-hour clock,
                ' myUserId, the pass id, fixed description texts, and the first address resolved
                ' for this computer's host name.
                clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime().ToString("MM/dd/yyyy hh:mm tt") & "'," & myUserId & "," & intRowid & ",'Printing the Gate Pass Header','Data Reader Has no Rows','PrintGatePass Procedure','Check code for printing the Header in gate pass','" & System.Net.Dns.GetHostByName(System.Net.Dns.GetHostName()).AddressList(0).ToString() & "')")
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, strGlbApplicationName)
            ' Single quotes in the message and stack trace are doubled so the text stays inside
            ' its SQL string literal. An exception from this insert is not caught here and leaves
            ' through PrintPage.
            clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime().ToString("MM/dd/yyyy hh:mm tt") & "'," & myUserId & "," & intRowid & ",'Printing the Gate Pass Header','" & Replace(ex.Message, "'", "''") & "','PrintGatePass Procedure','" & Replace(ex.StackTrace, "'", "''") & "','" & System.Net.Dns.GetHostByName(System.Net.Dns.GetHostName()).AddressList(0).ToString() & "')")
        End Try

    End Sub

    Private Sub Print_National_Games_2(ByVal intRowid As Integer, ByVal GPID As Integer, ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByRef PrintDoc As System.Drawing.Printing.PrintDocument)
        ' Same steps as Print_National_Games_1, for the top right card; only X differs.
        Dim format As New StringFormat
        format.LineAlignment = StringAlignment.Near
        format.Alignment = StringAlignment.Center
        Dim vw As DataView
        Dim oFont As Font
        Dim oFont5 As Font
        Dim oFont10 As Font
        Dim oFont7 As Font

        Dim X, Y, Ye, H, W, XPhoto, YPhoto, WPhoto, HPhoto, XLogo, YLogo, WLogo, HLogo As Single
        Dim strLogoFile As String
        Dim oStringFormatRight As New System.Drawing.StringFormat
        oStringFormatRight.Alignment = StringAlignment.Far
        Dim oLine As String
        Dim strDate As String
        Dim Dow As String
        Dim YLine, XLine, HLine As Single
        Dim Slogan As String
        Dim strPath As String
        Dim OffSet As Single = 0.0F
        Dim OffSet2 As Single = 0.0F


        strLogoFile = ""
        strLogoFile = Application.StartupPath & "\NationalGames.ini"
        If System.IO.File.Exists(strLogoFile) = True Then
            Dim objFile As New StreamReader(New FileStream(Application.StartupPath & "\NationalGames.ini", FileMode.Open, FileAccess.Read))
            objFile.BaseStream.Seek(0, SeekOrigin.Begin)
            Dim sline As String = ""
            Try
                sline = Trim(objFile.ReadLine())
                If sline.Length > 0 Then
                    OffSet = sline.Substring(sline.IndexOf("=") + 1)
                End If
                sline = Trim(objFile.ReadLine())
                If sline.Length > 0 Then
                    OffSet2 = sline.Substring(sline.IndexOf("=") + 1)
                End If
            Catch ex As Exception
                OffSet = 0.0F
                OffSet2 = 0.0F
            Finally
                objFile.Close()
            End Try
        End If

        Slogan = ""
        oFont = New Font("Arial", 8, FontStyle.Regular)
        oFont5 = New Font("Arial", 8, FontStyle.Bold)
        oFont10 = New Font("Arial", 10, FontStyle.Bold)
        oFont7 = New Font("Arial", 7, FontStyle.Regular)

        Dim conversion As Single = 37.795F

        'Heading Section

        H = 9.1 * conversion
        W = 11.4 * conversion
        ' X is 9.1 + 2 conversion, about 419.52, so XLine1 and XLine3 land near 509.52 and 639.52
        ' before OffSet2 is added.
        X = (9.1 * conversion) + (2 * conversion)
        Y = (0.4 * conversion)

        Ye = 15
        XPhoto = 0
        YPhoto = 0


        XLogo = 0
        YLogo = 7

        WLogo = 0
        HLogo = 0

        Dim HText As Single = 20
        Dim HTran As Single = 95
        Dim STran As Single = 100
        Dim YSpace As Single = 32
        Dim XLine1 As Single = X + 90
        Dim XLine3 As Single = X + 220

        vw = New DataView
        Dim mVLine As Single = W / 2


        Dim StringForPhoto As String = ""
        Dim StringForSiteVisitor As String = ""

        Try

            StringForPhoto = "Select PR.CompanyLogo,PR.CompanyName,PR.CompanyAddress,TR.GatepassID,TR.IssDate,TR.ValidFrom,TR.ValidUpto," & vbLf & _
                                      "VM.VisitorPhoto,isnull(VM.DrivingLicense,'') DrivingLicense,VM.DateofBirth,VM.VisitorName,VM.VisitorPhone," & _
                                      "EX.ExtCompanyName as Organization,AD.ExtCompanyAddress as Address,Ad.ExtCompanyCity as City, " & vbLf & _
                                      "AD.ExtCompanyPhone,TR.Purpose,CT.CategoryName as VisitType,PR.Instructions,US.EmpFullName as EmpToMeet,Isnull(DT.CategoryName,'') as Department ,TR.IssuedPassNo" & vbLf & _
                                      ", DS.CategoryName as Designation, Remarks From tbl_Parameters PR,tbl_GatepassIssue TR left join tbl_categories CT on TR.VisitType = CT.CategoryId and CT.CategoryType = 'Visit Type' " & vbLf & _
                                      "left join tbl_VisitorMaster VM on TR.VisitorId=VM.VisitorId " & vbLf & _
                                      "left join tbl_ExternalCompany EX on EX.ExtCompanyId = TR.CompanyId " & vbLf & _
                                      "left join tbl_CompanyAddresses AD on AD.ExtCompanyId  = TR.CompanyId and TR.CompanyAddId = AD.AddressId " & vbLf & _
                                      "Left join tbl_Users US on TR.MainEmpToMeet = US.UserId " & vbLf & _
                                      "left join tbl_Categories DT on DT.CategoryId = Us.DepartmentID and DT.CategoryType='Department' " & vbLf & _
                                      "left join tbl_Categories DS on DS.CategoryId = US.DesignationID and DS.CategoryType='Designation' " & vbLf & _
                                      "Where TR.GatepassID = " & intRowid

            ' Each card runs its own query and rereads the offset file, so a full page makes four
            ' separate database round trips.
            vw = clsFuncObj.GetDataset(StringForPhoto).Tables(0).DefaultView

            If vw.Table.Rows.Count > 0 Then

                'CR Logo

                YLogo = Y + (0.1 * conversion)
                XLogo = X + (0.25 * conversion)
                HLogo = W + (0.5 * conversion)
                WLogo = H + (0.5 * conversion)
                strPath = Application.StartupPath & "\Images_NG\ImgRanchi.jpg"

                If System.IO.File.Exists(strPath) = True Then
                    Using imgLogo As Drawing.Image = Image.FromFile(strPath)
                        e.Graphics.DrawImage(imgLogo, XLogo, YLogo, WLogo, HLogo)
                    End Using
                End If

                'Visitor Photo at CR

                XPhoto = X + 3.6 * conversion + OffSet2 + 1
                WPhoto = 3.3 * conversion
                YPhoto = Y + (1.9 * conversion) + OffSet + 2
                HPhoto = (3.3 * conversion) + 9

                If Not IsDBNull(vw.Item(0).Item("VisitorPhoto")) Then

                    Dim Img() As Byte
                    Dim mstream As MemoryStream
                    Img = vw.Item(0).Item("VisitorPhoto")
                    mstream = New MemoryStream(Img)

                    XPhoto = XPhoto + 0.12 * conversion
                    'Logic for drawing the image from image file to print 
                    Using imgPhoto As Drawing.Image = Drawing.Image.FromStream(mstream)
                        e.Graphics.DrawImage(imgPhoto, XPhoto, YPhoto, WPhoto, HPhoto)
                    End Using
                    XPhoto = XPhoto - 0.12 * conversion
                    mstream.Close()
                End If

                'Issue No at CR

                XLine = X + 2.3 * conversion + OffSet2 - 10
                WPhoto = 1.5 * conversion
                YLine = Y + (1.9 * conversion) + OffSet - 3
                HPhoto = 1.5 * conversion
                e.Graphics.DrawString("P" & vw.Item(0).Item("GatepassID").ToString + " - " + vw.Item(0).Item("IssuedPassNo").ToString(), oFont5, Brushes.Black, XLine, YLine)

                'Visitor Name and Photo Section 
                mVLine = W / 2 + 14
                Dim intX As Integer = X
                ' With zero offsets, this card's text starts at the same height as card one, about
                ' 250.55, since Y is unchanged.
                Dim intY As Single = Y + W / 2 + 20 + OffSet

                XLine = X
                XLine1 = XLine1 + OffSet2
                XLine3 = XLine3 + OffSet2

                'Visitor Name, Organisation and Address on second page
                'Start
                If vw.Item(0).Item("VisitorName").ToString.Length > 20 Then
                    e.Graphics.DrawString("  " + vw.Item(0).Item("VisitorName").ToString.Substring(0, 20), oFont, Brushes.Black, XLine1 - 25, intY)
                Else
                    e.Graphics.DrawString("  " + vw.Item(0).Item("VisitorName").ToString, oFont, Brushes.Black, XLine1 - 25, intY)
                End If

                If vw.Item(0).Item("Address").ToString.Length > 17 Then
                    e.Graphics.DrawString("  " + vw.Item(0).Item("Address").ToString.Substring(0, 17), oFont, Brushes.Black, XLine3 + 30, intY)
                Else
                    e.Graphics.DrawString("  " + vw.Item(0).Item("Address").ToString, oFont, Brushes.Black, XLine3 + 30, intY)
                End If
                intY = intY + YSpace

                If vw.Item(0).Item("City").ToString.Length > 50 Then
                    e.Graphics.DrawString("  " + vw.Item(0).Item("City").ToString.Substring(0, 50), oFont, Brushes.Black, XLine1, intY)
                Else
                    e.Graphics.DrawString("  " + vw.Item(0).Item("City").ToString, oFont, Brushes.Black, XLine1, intY)
                End If
                intY = intY + YSpace
                If vw.Item(0).Item("Purpose").ToString.Length > 7 Then
                    e.Graphics.DrawString("  " + vw.Item(0).Item("Purpose").ToString.Substring(0, 7), oFont, Brushes.Black, XLine1, intY)
                Else
                    e.Graphics.DrawString("  " + vw.Item(0).Item("Purpose").ToString, oFont, Brushes.Black, XLine1, intY)
                End If
                If vw.Item(0).Item("Drivinglicense").ToString.Length > 19 Then
                    e.Graphics.DrawString("  " + vw.Item(0).Item("Drivinglicense").ToString.Substring(0, 19), oFont, Brushes.Black, XLine3, intY)
                Else
                    e.Graphics.DrawString("  " + vw.Item(0).Item("Drivinglicense").ToString, oFont, Brushes.Black, XLine3, intY)
                End If

                vw.Dispose()
            Else
                clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime().ToString("MM/dd/yyyy hh:mm tt") & "'," & myUserId & "," & intRowid & ",'Printing the Gate Pass Header','Data Reader Has no Rows','PrintGatePass Procedure','Check code for printing the Header in gate pass','" & System.Net.Dns.GetHostByName(System.Net.Dns.GetHostName()).AddressList(0).ToString() & "')")
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, strGlbApplicationName)
            clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime().ToString("MM/dd/yyyy hh:mm tt") & "'," & myUserId & "," & intRowid & ",'Printing the Gate Pass Header','" & Replace(ex.Message, "'", "''") & "','PrintGatePass Procedure','" & Replace(ex.StackTrace, "'", "''") & "','" & System.Net.Dns.GetHostByName(System.Net.Dns.GetHostName()).AddressList(0).ToString() & "')")
        End Try


    End Sub

    Private Sub Print_National_Games_3(ByVal intRowid As Integer, ByVal GPID As Integer, ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByRef PrintDoc As System.Drawing.Printing.PrintDocument)
        ' Same steps as Print_National_Games_1, for the bottom left card; only Y differs.
        Dim format As New StringFormat
        format.LineAlignment = StringAlignment.Near
        format.Alignment = StringAlignment.Center
        Dim vw As DataView
        Dim oFont As Font
        Dim oFont5 As Font
        Dim oFont10 As Font
        Dim oFont7 As Font

        Dim X, Y, Ye, H, W, XPhoto, YPhoto, WPhoto, HPhoto, XLogo, YLogo, WLogo, HLogo As Single
        Dim strLogoFile As String
        Dim oStringFormatRight As New System.Drawing.StringFormat
        oStringFormatRight.Alignment = StringAlignment.Far
        Dim oLine As String
        Dim strDate As String
        Dim Dow As String
        Dim YLine, XLine, HLine As Single
        Dim Slogan As String
        Dim strPath As String
        Dim OffSet As Single = 0.0F
        Dim OffSet2 As Single = 0.0F


        strLogoFile = ""
        strLogoFile = Application.StartupPath & "\NationalGames.ini"
        If System.IO.File.Exists(strLogoFile) = True Then
            Dim objFile As New StreamReader(New FileStream(Application.StartupPath & "\NationalGames.ini", FileMode.Open, FileAccess.Read))
            objFile.BaseStream.Seek(0, SeekOrigin.Begin)
            Dim sline As String = ""
            Try
                sline = Trim(objFile.ReadLine())
                If sline.Length > 0 Then
                    OffSet = sline.Substring(sline.IndexOf("=") + 1)
                End If
                sline = Trim(objFile.ReadLine())
                If sline.Length > 0 Then
                    OffSet2 = sline.Substring(sline.IndexOf("=") + 1)
                End If
            Catch ex As Exception
                OffSet = 0.0F
                OffSet2 = 0.0F
            Finally
                objFile.Close()
            End Try
        End If

        Slogan = ""
        oFont = New Font("Arial", 8, FontStyle.Regular)
        oFont5 = New Font("Arial", 8, FontStyle.Bold)
        oFont10 = New Font("Arial", 10, FontStyle.Bold)
        oFont7 = New Font("Arial", 7, FontStyle.Regular)

        Dim conversion As Single = 37.795F

        'Heading Section

        H = 9.1 * conversion
        W = 11.4 * conversion
        X = (0.4 * conversion)
        ' Y is 11.4 + 2 conversion, about 506.45, so with zero offsets the text block starts near
        ' 506.45 + 215.43 + 20 = 741.88.
        Y = (11.4 * conversion) + (2 * conversion)

        Ye = 15
        XPhoto = 0
        YPhoto = 0


        XLogo = 0
        YLogo = 7

        WLogo = 0
        HLogo = 0

        Dim HText As Single = 20
        Dim HTran As Single = 95
        Dim STran As Single = 100
        Dim YSpace As Single = 32
        Dim XLine1 As Single = X + 90
        Dim XLine3 As Single = X + 220

        vw = New DataView
        Dim mVLine As Single = W / 2


        Dim StringForPhoto As String = ""
        Dim StringForSiteVisitor As String = ""

        Try

            StringForPhoto = "Select PR.CompanyLogo,PR.CompanyName,PR.CompanyAddress,TR.GatepassID,TR.IssDate,TR.ValidFrom,TR.ValidUpto," & vbLf & _
                                      "VM.VisitorPhoto,isnull(VM.DrivingLicense,'') DrivingLicense,VM.DateofBirth,VM.VisitorName,VM.VisitorPhone," & _
                                      "EX.ExtCompanyName as Organization,AD.ExtCompanyAddress as Address,Ad.ExtCompanyCity as City, " & vbLf & _
                                      "AD.ExtCompanyPhone,TR.Purpose,CT.CategoryName as VisitType,PR.Instructions,US.EmpFullName as EmpToMeet,Isnull(DT.CategoryName,'') as Department ,TR.IssuedPassNo" & vbLf & _
                                      ", DS.CategoryName as Designation, Remarks From tbl_Parameters PR,tbl_GatepassIssue TR left join tbl_categories CT on TR.VisitType = CT.CategoryId and CT.CategoryType = 'Visit Type' " & vbLf & _
                                      "left join tbl_VisitorMaster VM on TR.VisitorId=VM.VisitorId " & vbLf & _
                                      "left join tbl_ExternalCompany EX on EX.ExtCompanyId = TR.CompanyId " & vbLf & _
                                      "left join tbl_CompanyAddresses AD on AD.ExtCompanyId  = TR.CompanyId and TR.CompanyAddId = AD.AddressId " & vbLf & _
                                      "Left join tbl_Users US on TR.MainEmpToMeet = US.UserId " & vbLf & _
                                      "left join tbl_Categories DT on DT.CategoryId = Us.DepartmentID and DT.CategoryType='Department' " & vbLf & _
                                      "left join tbl_Categories DS on DS.CategoryId = US.DesignationID and DS.CategoryType='Designation' " & vbLf & _
                                      "Where TR.GatepassID = " & intRowid

            ' A pass id found on the grid but missing here still takes up this quadrant, because
            ' PrintPage counts the card whether or not it was drawn.
            vw = clsFuncObj.GetDataset(StringForPhoto).Tables(0).DefaultView

            If vw.Table.Rows.Count > 0 Then

                'CR Logo

                YLogo = Y + (0.1 * conversion)
                XLogo = X + (0.25 * conversion)
                HLogo = W + (0.5 * conversion)
                WLogo = H + (0.5 * conversion)
                strPath = Application.StartupPath & "\Images_NG\ImgRanchi.jpg"

                If System.IO.File.Exists(strPath) = True Then
                    Using imgLogo As Drawing.Image = Image.FromFile(strPath)
                        e.Graphics.DrawImage(imgLogo, XLogo, YLogo, WLogo, HLogo)
                    End Using
                End If

                'Visitor Photo at CR

                XPhoto = X + 3.6 * conversion + OffSet2 + 1
                WPhoto = 3.3 * conversion
                YPhoto = Y + (1.9 * conversion) + OffSet + 2
                HPhoto = (3.3 * conversion) + 9

                If Not IsDBNull(vw.Item(0).Item("VisitorPhoto")) Then

                    Dim Img() As Byte
                    Dim mstream As MemoryStream
                    Img = vw.Item(0).Item("VisitorPhoto")
                    mstream = New MemoryStream(Img)

                    XPhoto = XPhoto + 0.12 * conversion
                    'Logic for drawing the image from image file to print 
                    Using imgPhoto As Drawing.Image = Drawing.Image.FromStream(mstream)
                        e.Graphics.DrawImage(imgPhoto, XPhoto, YPhoto, WPhoto, HPhoto)
                    End Using
                    XPhoto = XPhoto - 0.12 * conversion
                    mstream.Close()
                End If

                'Issue No at CR

                XLine = X + 2.3 * conversion + OffSet2 - 10
                WPhoto = 1.5 * conversion
                YLine = Y + (1.9 * conversion) + OffSet - 3
                HPhoto = 1.5 * conversion
                e.Graphics.DrawString("P" & vw.Item(0).Item("GatepassID").ToString + " - " + vw.Item(0).Item("IssuedPassNo").ToString(), oFont5, Brushes.Black, XLine, YLine)

                'Visitor Name and Photo Section 
                mVLine = W / 2 + 14
                Dim intX As Integer = X
                Dim intY As Single = Y + W / 2 + 20 + OffSet

                XLine = X
                XLine1 = XLine1 + OffSet2
                XLine3 = XLine3 + OffSet2

                'Visitor Name, Organisation and Address on second page
                'Start
                If vw.Item(0).Item("VisitorName").ToString.Length > 20 Then
                    e.Graphics.DrawString("  " + vw.Item(0).Item("VisitorName").ToString.Substring(0, 20), oFont, Brushes.Black, XLine1 - 25, intY)
                Else
                    e.Graphics.DrawString("  " + vw.Item(0).Item("VisitorName").ToString, oFont, Brushes.Black, XLine1 - 25, intY)
                End If

                If vw.Item(0).Item("Address").ToString.Length > 17 Then
                    e.Graphics.DrawString("  " + vw.Item(0).Item("Address").ToString.Substring(0, 17), oFont, Brushes.Black, XLine3 + 30, intY)
                Else
                    e.Graphics.DrawString("  " + vw.Item(0).Item("Address").ToString, oFont, Brushes.Black, XLine3 + 30, intY)
                End If
                intY = intY + YSpace

                If vw.Item(0).Item("City").ToString.Length > 50 Then
                    e.Graphics.DrawString("  " + vw.Item(0).Item("City").ToString.Substring(0, 50), oFont, Brushes.Black, XLine1, intY)
                Else
                    e.Graphics.DrawString("  " + vw.Item(0).Item("City").ToString, oFont, Brushes.Black, XLine1, intY)
                End If
                intY = intY + YSpace
                If vw.Item(0).Item("Purpose").ToString.Length > 7 Then
                    e.Graphics.DrawString("  " + vw.Item(0).Item("Purpose").ToString.Substring(0, 7), oFont, Brushes.Black, XLine1, intY)
                Else
                    e.Graphics.DrawString("  " + vw.Item(0).Item("Purpose").ToString, oFont, Brushes.Black, XLine1, intY)
                End If
                If vw.Item(0).Item("Drivinglicense").ToString.Length > 19 Then
                    e.Graphics.DrawString("  " + vw.Item(0).Item("Drivinglicense").ToString.Substring(0, 19), oFont, Brushes.Black, XLine3, intY)
                Else
                    e.Graphics.DrawString("  " + vw.Item(0).Item("Drivinglicense").ToString, oFont, Brushes.Black, XLine3, intY)
                End If

                vw.Dispose()
            Else
                clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime().ToString("MM/dd/yyyy hh:mm tt") & "'," & myUserId & "," & intRowid & ",'Printing the Gate Pass Header','Data Reader Has no Rows','PrintGatePass Procedure','Check code for printing the Header in gate pass','" & System.Net.Dns.GetHostByName(System.Net.Dns.GetHostName()).AddressList(0).ToString() & "')")
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, strGlbApplicationName)
            clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime().ToString("MM/dd/yyyy hh:mm tt") & "'," & myUserId & "," & intRowid & ",'Printing the Gate Pass Header','" & Replace(ex.Message, "'", "''") & "','PrintGatePass Procedure','" & Replace(ex.StackTrace, "'", "''") & "','" & System.Net.Dns.GetHostByName(System.Net.Dns.GetHostName()).AddressList(0).ToString() & "')")
        End Try


    End Sub

    Private Sub Print_National_Games_4(ByVal intRowid As Integer, ByVal GPID As Integer, ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByRef PrintDoc As System.Drawing.Printing.PrintDocument)
        ' Same steps as Print_National_Games_1, for the bottom right card, using the X of card two
        ' and the Y of card three.
        Dim format As New StringFormat
        format.LineAlignment = StringAlignment.Near
        format.Alignment = StringAlignment.Center
        Dim vw As DataView
        Dim oFont As Font
        Dim oFont5 As Font
        Dim oFont10 As Font
        Dim oFont7 As Font

        Dim X, Y, Ye, H, W, XPhoto, YPhoto, WPhoto, HPhoto, XLogo, YLogo, WLogo, HLogo As Single
        Dim strLogoFile As String
        Dim oStringFormatRight As New System.Drawing.StringFormat
        oStringFormatRight.Alignment = StringAlignment.Far
        Dim oLine As String
        Dim strDate As String
        Dim Dow As String
        Dim YLine, XLine, HLine As Single
        Dim Slogan As String
        Dim strPath As String
        Dim OffSet As Single = 0.0F
        Dim OffSet2 As Single = 0.0F


        strLogoFile = ""
        strLogoFile = Application.StartupPath & "\NationalGames.ini"
        If System.IO.File.Exists(strLogoFile) = True Then
            Dim objFile As New StreamReader(New FileStream(Application.StartupPath & "\NationalGames.ini", FileMode.Open, FileAccess.Read))
            objFile.BaseStream.Seek(0, SeekOrigin.Begin)
            Dim sline As String = ""
            Try
                sline = Trim(objFile.ReadLine())
                If sline.Length > 0 Then
                    OffSet = sline.Substring(sline.IndexOf("=") + 1)
                End If
                sline = Trim(objFile.ReadLine())
                If sline.Length > 0 Then
                    OffSet2 = sline.Substring(sline.IndexOf("=") + 1)
                End If
            Catch ex As Exception
                OffSet = 0.0F
                OffSet2 = 0.0F
            Finally
                objFile.Close()
            End Try
        End If

        Slogan = ""
        oFont = New Font("Arial", 8, FontStyle.Regular)
        oFont5 = New Font("Arial", 8, FontStyle.Bold)
        oFont10 = New Font("Arial", 10, FontStyle.Bold)
        oFont7 = New Font("Arial", 7, FontStyle.Regular)

        Dim conversion As Single = 37.795F

        'Heading Section

        H = 9.1 * conversion
        W = 11.4 * conversion
        X = (9.1 * conversion) + (2 * conversion)
        ' Origin is about (419.52, 506.45). The offsets from NationalGames.ini apply here exactly
        ' as on the other three cards, so one file shifts all four cards alike.
        Y = (11.4 * conversion) + (2 * conversion)

        Ye = 15
        XPhoto = 0
        YPhoto = 0


        XLogo = 0
        YLogo = 7

        WLogo = 0
        HLogo = 0

        Dim HText As Single = 20
        Dim HTran As Single = 95
        Dim STran As Single = 100
        Dim YSpace As Single = 32
        Dim XLine1 As Single = X + 90
        Dim XLine3 As Single = X + 220

        vw = New DataView
        Dim mVLine As Single = W / 2


        Dim StringForPhoto As String = ""
        Dim StringForSiteVisitor As String = ""

        Try

            StringForPhoto = "Select PR.CompanyLogo,PR.CompanyName,PR.CompanyAddress,TR.GatepassID,TR.IssDate,TR.ValidFrom,TR.ValidUpto," & vbLf & _
                                      "VM.VisitorPhoto,isnull(VM.DrivingLicense,'') DrivingLicense,VM.DateofBirth,VM.VisitorName,VM.VisitorPhone," & _
                                      "EX.ExtCompanyName as Organization,AD.ExtCompanyAddress as Address,Ad.ExtCompanyCity as City, " & vbLf & _
                                      "AD.ExtCompanyPhone,TR.Purpose,CT.CategoryName as VisitType,PR.Instructions,US.EmpFullName as EmpToMeet,Isnull(DT.CategoryName,'') as Department ,TR.IssuedPassNo" & vbLf & _
                                      ", DS.CategoryName as Designation, Remarks From tbl_Parameters PR,tbl_GatepassIssue TR left join tbl_categories CT on TR.VisitType = CT.CategoryId and CT.CategoryType = 'Visit Type' " & vbLf & _
                                      "left join tbl_VisitorMaster VM on TR.VisitorId=VM.VisitorId " & vbLf & _
                                      "left join tbl_ExternalCompany EX on EX.ExtCompanyId = TR.CompanyId " & vbLf & _
                                      "left join tbl_CompanyAddresses AD on AD.ExtCompanyId  = TR.CompanyId and TR.CompanyAddId = AD.AddressId " & vbLf & _
                                      "Left join tbl_Users US on TR.MainEmpToMeet = US.UserId " & vbLf & _
                                      "left join tbl_Categories DT on DT.CategoryId = Us.DepartmentID and DT.CategoryType='Department' " & vbLf & _
                                      "left join tbl_Categories DS on DS.CategoryId = US.DesignationID and DS.CategoryType='Designation' " & vbLf & _
                                      "Where TR.GatepassID = " & intRowid

            ' As in the other routines, a failure here is logged with this card's intRowid, so the
            ' log shows which pass on the page went wrong.
            vw = clsFuncObj.GetDataset(StringForPhoto).Tables(0).DefaultView

            If vw.Table.Rows.Count > 0 Then

                'CR Logo

                YLogo = Y + (0.1 * conversion)
                XLogo = X + (0.25 * conversion)
                HLogo = W + (0.5 * conversion)
                WLogo = H + (0.5 * conversion)
                strPath = Application.StartupPath & "\Images_NG\ImgRanchi.jpg"

                If System.IO.File.Exists(strPath) = True Then
                    Using imgLogo As Drawing.Image = Image.FromFile(strPath)
                        e.Graphics.DrawImage(imgLogo, XLogo, YLogo, WLogo, HLogo)
                    End Using
                End If

                'Visitor Photo at CR

                XPhoto = X + 3.6 * conversion + OffSet2 + 1
                WPhoto = 3.3 * conversion
                YPhoto = Y + (1.9 * conversion) + OffSet + 2
                HPhoto = (3.3 * conversion) + 9

                If Not IsDBNull(vw.Item(0).Item("VisitorPhoto")) Then

                    Dim Img() As Byte
                    Dim mstream As MemoryStream
                    Img = vw.Item(0).Item("VisitorPhoto")
                    mstream = New MemoryStream(Img)

                    XPhoto = XPhoto + 0.12 * conversion
                    'Logic for drawing the image from image file to print 
                    Using imgPhoto As Drawing.Image = Drawing.Image.FromStream(mstream)
                        e.Graphics.DrawImage(imgPhoto, XPhoto, YPhoto, WPhoto, HPhoto)
                    End Using
                    XPhoto = XPhoto - 0.12 * conversion
                    mstream.Close()
                End If

                'Issue No at CR

                XLine = X + 2.3 * conversion + OffSet2 - 10
                WPhoto = 1.5 * conversion
                YLine = Y + (1.9 * conversion) + OffSet - 3
                HPhoto = 1.5 * conversion
                e.Graphics.DrawString("P" & vw.Item(0).Item("GatepassID").ToString + " - " + vw.Item(0).Item("IssuedPassNo").ToString(), oFont5, Brushes.Black, XLine, YLine)

                'Visitor Name and Photo Section 
                mVLine = W / 2 + 14
                Dim intX As Integer = X
                Dim intY As Single = Y + W / 2 + 20 + OffSet

                XLine = X
                XLine1 = XLine1 + OffSet2
                XLine3 = XLine3 + OffSet2

                'Visitor Name, Organisation and Address on second page
                'Start
                If vw.Item(0).Item("VisitorName").ToString.Length > 20 Then
                    e.Graphics.DrawString("  " + vw.Item(0).Item("VisitorName").ToString.Substring(0, 20), oFont, Brushes.Black, XLine1 - 25, intY)
                Else
                    e.Graphics.DrawString("  " + vw.Item(0).Item("VisitorName").ToString, oFont, Brushes.Black, XLine1 - 25, intY)
                End If

                If vw.Item(0).Item("Address").ToString.Length > 17 Then
                    e.Graphics.DrawString("  " + vw.Item(0).Item("Address").ToString.Substring(0, 17), oFont, Brushes.Black, XLine3 + 30, intY)
                Else
                    e.Graphics.DrawString("  " + vw.Item(0).Item("Address").ToString, oFont, Brushes.Black, XLine3 + 30, intY)
                End If
                intY = intY + YSpace

                If vw.Item(0).Item("City").ToString.Length > 50 Then
                    e.Graphics.DrawString("  " + vw.Item(0).Item("City").ToString.Substring(0, 50), oFont, Brushes.Black, XLine1, intY)
                Else
                    e.Graphics.DrawString("  " + vw.Item(0).Item("City").ToString, oFont, Brushes.Black, XLine1, intY)
                End If
                intY = intY + YSpace
                If vw.Item(0).Item("Purpose").ToString.Length > 7 Then
                    e.Graphics.DrawString("  " + vw.Item(0).Item("Purpose").ToString.Substring(0, 7), oFont, Brushes.Black, XLine1, intY)
                Else
                    e.Graphics.DrawString("  " + vw.Item(0).Item("Purpose").ToString, oFont, Brushes.Black, XLine1, intY)
                End If
                If vw.Item(0).Item("Drivinglicense").ToString.Length > 19 Then
                    e.Graphics.DrawString("  " + vw.Item(0).Item("Drivinglicense").ToString.Substring(0, 19), oFont, Brushes.Black, XLine3, intY)
                Else
                    e.Graphics.DrawString("  " + vw.Item(0).Item("Drivinglicense").ToString, oFont, Brushes.Black, XLine3, intY)
                End If

                vw.Dispose()
            Else
                clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime().ToString("MM/dd/yyyy hh:mm tt") & "'," & myUserId & "," & intRowid & ",'Printing the Gate Pass Header','Data Reader Has no Rows','PrintGatePass Procedure','Check code for printing the Header in gate pass','" & System.Net.Dns.GetHostByName(System.Net.Dns.GetHostName()).AddressList(0).ToString() & "')")
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, strGlbApplicationName)
            clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime().ToString("MM/dd/yyyy hh:mm tt") & "'," & myUserId & "," & intRowid & ",'Printing the Gate Pass Header','" & Replace(ex.Message, "'", "''") & "','PrintGatePass Procedure','" & Replace(ex.StackTrace, "'", "''") & "','" & System.Net.Dns.GetHostByName(System.Net.Dns.GetHostName()).AddressList(0).ToString() & "')")
        End Try


    End Sub

    'End:: Printing a Report for New Ranchi
    Private Sub dtgMainGrid_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dtgMainGrid.CellContentClick
        ' The grid is ReadOnly, so a check box cell does not toggle by itself. This handler flips
        ' the sel value for clicks in that column and ignores header clicks, where RowIndex is -1.
        If e.RowIndex = -1 Then
            Exit Sub
        End If
        If e.ColumnIndex = dtgMainGrid.Columns("sel").Index Then
            dtgMainGrid.Item("sel", e.RowIndex).Value = Not dtgMainGrid.Item("sel", e.RowIndex).Value
            ' RefreshEdit reloads the current cell's displayed value from the cell, discarding any
            ' pending edit, so the new tick shows at once.
            dtgMainGrid.RefreshEdit()
        End If
    End Sub

    ''' <summary>
    ''' The handler has no body, so keys pressed in the grid get only the control's built-in
    ''' behaviour.
    ''' </summary>
    Private Sub dtgMainGrid_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtgMainGrid.KeyDown

    End Sub
End Class
