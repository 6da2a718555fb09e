' Drives the visitor-photo and visiting-card features through the program's own forms. Each test
' builds a fresh database, logs in, and registers with Dialogs.OnForm what to do on a form before
' clicking the menu or button that opens it. It then asserts on what the forms showed, on the
' messages collected in Dialogs.Texts, and on the images read back from the database. Picture and
' Card write the one-colour PNGs whose paths go into WEBCAM_IMAGE and CARDSCAN_IMAGE. Describe and
' Stored reduce any image to its size and middle colour, so a 64x48 frame that comes back as a
' 320x240 image of the same colour can be told apart. Request, AtTheEmployee, GateUser and
' WhenScanned carry the steps that several tests share.
Imports System.IO
Imports FenteTec

''' <summary>
''' Visitor photos and visiting cards: the camera's two-click photo saved with the visit
''' and shown again, the photo album of a request, the card scanned into the request, and the rules
''' behind them. The camera and the card scanner are the stand-ins in stubs/StandIns; what they see
''' is an image file of one colour this test writes (WEBCAM_IMAGE, CARDSCAN_IMAGE and its .txt).
''' </summary>
Public Class PhotoTests

    <Test()>
    Public Sub ACameraPhotoIsSavedWithTheWalkInAndShownWhenTheVisitIsOpened()
        TestDatabase.Create()
        ' With AuthorizationRequired set to 0, the test expects New in Gate Pass Entry to open
        ' frm_GatePassNoAuthorization, the form the handler below is registered for.
        TestDatabase.Execute("Update TBL_Parameters set AuthorizationRequired = 0")
        TestSession.Login("Admin", "admin")
        TestSession.MainForm.mnuGatePassEntry.PerformClick()
        Dim frmGrid As frm_MasterGrid = Application.OpenForms.OfType(Of frm_MasterGrid)().First(Function(f) f.Text = "Gate Pass Entry")
        ' Cleared here so that the first message after New can be checked as the camera's.
        Dialogs.Texts.Clear()
        Dim strTemp As String = Path.Combine(Application.StartupPath, "Temp.bmp")
        ' Deleted first so that the later read of Temp.bmp can only see a frame written during
        ' this test.
        File.Delete(strTemp)
        Dim lstSeen As New List(Of String)
        Dialogs.OnForm("frm_GatePassNoAuthorization", Sub(f)
                                                          Dim frmWalkIn As frm_GatePassNoAuthorization = DirectCast(f, frm_GatePassNoAuthorization)
                                                          ' Starting with no WEBCAM_IMAGE makes the first
                                                          ' click find no camera, which gives the 'Camera not
                                                          ' found...' message asserted below.
                                                          Environment.SetEnvironmentVariable("WEBCAM_IMAGE", Nothing)
                                                          ' Three clicks. Color.Empty leaves the variable
                                                          ' unset, then two red clicks go first to preview and
                                                          ' then to capture. Each pass records the button's
                                                          ' Tag, the capture label, the photo, and any
                                                          ' PictureBox child laid over the photo.
                                                          For Each clrSeen As Color In {Color.Empty, Color.Red, Color.Red}
                                                              If clrSeen <> Color.Empty Then Environment.SetEnvironmentVariable("WEBCAM_IMAGE", Picture("camera.png", clrSeen))
                                                              frmWalkIn.cmdInsertPhoto.PerformClick()
                                                              Dim picShown As PictureBox = frmWalkIn.PicVisitorPhoto.Controls.OfType(Of PictureBox).FirstOrDefault()
                                                              lstSeen.Add(frmWalkIn.cmdInsertPhoto.Tag & " '" & frmWalkIn.lblCapture.Text & "' " & Describe(frmWalkIn.PicVisitorPhoto.Image) & If(picShown Is Nothing, "", ", over it " & Describe(picShown.Image)))
                                                          Next
                                                          ' The visit needs these fields before Save. The
                                                          ' SelectedValue numbers are ids the created test
                                                          ' database is expected to hold.
                                                          frmWalkIn.cmbOrganization.Text = "Zenith Labs"
                                                          frmWalkIn.cmbAddress.Text = "4 Hill Road"
                                                          frmWalkIn.cmbVisitorName.Text = "Anil Rao"
                                                          frmWalkIn.cmbPersonTomeet.SelectedValue = 1
                                                          frmWalkIn.cmbDepartment.SelectedValue = 3
                                                          frmWalkIn.txtExpectedDuration.Text = "01:00"
                                                          frmWalkIn.cmbVisitType.SelectedValue = 12
                                                          frmWalkIn.cmbVisitorType.SelectedValue = 16
                                                          frmWalkIn.cmbPurpose.Text = "Audit"
                                                          frmWalkIn.cmdSave.PerformClick()
                                                      End Sub)
        ' The handler above is already registered because it runs inside this click, while the
        ' walk-in form is open.
        frmGrid.mnuNew.PerformClick()
        Assert.AreEqual("Camera not found...", Dialogs.Texts.FirstOrDefault(), "no camera")
        ' The trace reads as follows. The first click, with no camera, stays on Preview with no
        ' image. The second leaves Tag Capture with a 64x48 red picture laid over an empty photo.
        ' The third puts the red frame into the photo itself and returns to Preview.
        Assert.AreEqual("Preview '' no image|Capture 'Click again to capture' no image, over it 64x48 red|Preview '' 64x48 red", String.Join("|", lstSeen), "the first click previews, the second captures")
        ' Temp.bmp keeps the raw 64x48 frame. Reading the bytes into memory first keeps the image
        ' from holding the file open.
        Assert.AreEqual("64x48 red", Describe(Image.FromStream(New MemoryStream(File.ReadAllBytes(strTemp)))), "the frame left in Temp.bmp")
        ' The column holds 320x240, a larger image of the same red than the 64x48 frame that was
        ' captured.
        Assert.AreEqual("320x240 red", Stored("Select VisitorPhoto from TBL_VisitorMaster where VisitorName = 'Anil Rao'"), "saved with the visit")

        Dim strShown As String = ""
        Dialogs.OnForm("frm_GatePassNoAuthorization", Sub(f)
                                                          strShown = Describe(DirectCast(f, frm_GatePassNoAuthorization).PicVisitorPhoto.Image)
                                                          DirectCast(f, frm_GatePassNoAuthorization).cmdCancel.PerformClick()
                                                      End Sub)
        ' Setting a cell makes row 0 the current row that Modify opens; row 0 is expected to be
        ' the visit just saved.
        frmGrid.dtgMainGrid.CurrentCell = frmGrid.dtgMainGrid.Rows(0).Cells(1)
        frmGrid.mnuModify.PerformClick()
        Assert.AreEqual("320x240 red", strShown, "shown when the visit is opened")
    End Sub

    <Test()>
    Public Sub TheRequestsPhotoAlbumIsKeptWithTheVisitAndViewedByTheEmployee()
        TestDatabase.Create()
        GateUser(False)
        ' Set before the album opens, so both capture clicks see the red frame.
        Environment.SetEnvironmentVariable("WEBCAM_IMAGE", Picture("camera.png", Color.Red))
        Dialogs.OnForm("frm_ImageCapture", Sub(f)
                                               Dim frmAlbum As frm_ImageCapture = DirectCast(f, frm_ImageCapture)
                                               ' As on the walk-in form, the first click previews
                                               ' and the second captures.
                                               frmAlbum.btnCapturePhoto.PerformClick()
                                               frmAlbum.btnCapturePhoto.PerformClick()
                                               frmAlbum.txtImgTitle.Text = "Laptop"
                                               frmAlbum.txtImgDesc.Text = "Serial 4411"
                                               frmAlbum.btnSaveImg.PerformClick()
                                               frmAlbum.btnClose.PerformClick()
                                           End Sub)
        ' Photos saved in the album before the request exists carry TransID 0, as the refusal test
        ' counts. Sending the request is expected to give them its TranId, which the next query
        ' checks.
        Dim intTranId As Integer = Request(Sub(frmAuth) frmAuth.btnAddImges.PerformClick(), True)
        Assert.AreEqual("Laptop: Serial 4411", TestDatabase.Scalar("Select ImgTitle + ': ' + ImgDesc from TBL_VisitorPhotos where TransID = " & intTranId), "moved to the new request")
        Assert.AreEqual("320x240 red", Stored("Select Image from TBL_VisitorPhotos"))

        Dim strViewed As String = ""
        Dialogs.OnForm("frm_ImageCapture", Sub(f)
                                               Dim frmAlbum As frm_ImageCapture = DirectCast(f, frm_ImageCapture)
                                               ' Records the title, the number of thumbnails, the
                                               ' first thumbnail's image, and whether Save is
                                               ' offered.
                                               strViewed = frmAlbum.txtImgTitle.Text & ", " & frmAlbum.pnlImgList.Controls.Count & " " & Describe(CType(frmAlbum.pnlImgList.Controls(0), PictureBox).Image) & ", Save shown " & frmAlbum.btnSaveImg.Visible
                                               frmAlbum.Close()
                                           End Sub)
        AtTheEmployee(Sub(frmReq) frmReq.btnViewImges.PerformClick())
        ' One PictureBox in the list and a hidden Save button mean the employee can view the album
        ' but not add to it.
        Assert.AreEqual("Laptop, 1 320x240 red, Save shown False", strViewed, "the album at the employee")
    End Sub

    <Test()>
    Public Sub AScannedCardFillsTheRequestAndTheEmployeeSeesTheCardLarge()
        TestDatabase.Create()
        GateUser(True)
        ' StoreCardIMG = 1 is the setting under which the card image is expected to be kept with
        ' the visitor, as checked at the end.
        TestDatabase.Execute("Update TBL_Parameters set StoreCardIMG = 1")
        ' Two Address lines are given so the test can see them joined into one field.
        Card("Name=Ann Smith", "Company=Zenith Labs", "Address=12 Main St", "Address=Suite 4", "Phone=020 5550100", "Mobile=9876543210", "City=Pune")
        Dim strScanned As String = ""
        ' The condition waits for the card image to reach PictureBox1, because the scan runs
        ' inside the window's Load after the window is already shown.
        WhenScanned(Function(frmScan) frmScan.PictureBox1.Image IsNot Nothing, Sub(frmScan)
                                                                                   strScanned = frmScan.cmbDATA2.Text & ", " & Describe(frmScan.PictureBox1.Image)
                                                                                   ' Unticking chk5 leaves one field out of the post;
                                                                                   ' the assertion message names it as the mobile.
                                                                                   frmScan.chk5.Checked = False
                                                                                   frmScan.btnPost.PerformClick()
                                                                                   ' Visible after btnPost tells whether posting closed
                                                                                   ' the window.
                                                                                   strScanned &= If(frmScan.Visible, ", still open", ", posted")
                                                                               End Sub)
        Dim strFilled As String = ""
        Dim intTranId As Integer = Request(Sub(frmAuth)
                                               ' Preset so the result shows what the scan did to
                                               ' the phone box. The expected empty text means 1111
                                               ' was not kept.
                                               frmAuth.txtVisitorPhoneNo.Text = "1111"
                                               frmAuth.btn_scan.PerformClick()
                                               strFilled = frmAuth.cmbOrganization.Text & ", " & frmAuth.cmbVisitorName.Text & ", '" & frmAuth.txtVisitorPhoneNo.Text & "', " & Describe(frmAuth.picCardIMG.Image)
                                           End Sub, True)
        ' '12 Main St, Suite 4' is the two Address lines joined with ', '. The scan window shows
        ' the 64x48 card file unchanged.
        Assert.AreEqual("12 Main St, Suite 4, 64x48 blue, posted", strScanned, "the card's lines joined, and its image")
        Assert.AreEqual("Zenith Labs, Ann Smith, '', 64x48 blue", strFilled, "the ticked fields posted into the request; the mobile left unticked")
        ' The join follows this request's VisitorId to the visitor row, where the card is expected
        ' at 320x240.
        Assert.AreEqual("320x240 blue", Stored("Select VM.VisitorCard from TBL_VisitorMaster VM join TBL_Transaction TR on TR.VisitorId = VM.VisitorId where TR.TranId = " & intTranId), "the card stored with the visitor")

        Dim strLarge As String = ""
        Dialogs.OnForm("Frm_showIMG", Sub(f)
                                          strLarge = Describe(DirectCast(f, Frm_showIMG).PictureBox1.Image)
                                          f.Close()
                                      End Sub)
        ' OnMouseEnter is protected on Control, so it is invoked by reflection to raise MouseEnter
        ' on the card image as a hover would. The Frm_showIMG handler above records what opens.
        AtTheEmployee(Sub(frmReq) GetType(Control).GetMethod("OnMouseEnter", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frmReq.PicCardImg, {EventArgs.Empty}))
        Assert.AreEqual("320x240 blue", strLarge, "the card shown large at the employee")
    End Sub

    <Test()>
    Public Sub TheCardOfANewLongDurationPassIsKeptWithItsHolder()
        TestDatabase.Create()
        TestDatabase.Execute("Update TBL_Parameters set StoreCardIMG = 1")
        TestSession.Login("Admin", "admin")
        ' The grid is then found by its caption; First throws if that grid did not open.
        TestSession.MainForm.mnuPreapprovedGatePass.PerformClick()
        Dim frmGrid As frm_MasterGrid = Application.OpenForms.OfType(Of frm_MasterGrid)().First(Function(f) f.Text = "Long duration Gatepass")
        Dialogs.OnForm("frm_GatePassIssue", Sub(f)
                                                Dim frmPass As frm_GatePassIssue = DirectCast(f, frm_GatePassIssue)
                                                ' The card as the scan leaves it in the form.
                                                frmPass.picCardIMG.Image = Image.FromStream(New MemoryStream(File.ReadAllBytes(Picture("card.png", Color.Blue))))
                                                frmPass.cmbOrganization.Text = "Zenith Labs"
                                                frmPass.cmbVisitorName.Text = "Ann Smith"
                                                frmPass.cmbPersonTomeet.SelectedValue = 1
                                                frmPass.cmbVisitType.SelectedValue = 12
                                                frmPass.cmbVisitorType.SelectedValue = 16
                                                frmPass.cmbPurpose.Text = "Audit"
                                                frmPass.btnOK.PerformClick()
                                            End Sub)
        frmGrid.mnuNew.PerformClick()
        ' The join through TBL_GatePassIssue checks the card on the visitor tied to an issued
        ' pass, not just any visitor row.
        Assert.AreEqual("320x240 blue", Stored("Select VM.VisitorCard from TBL_VisitorMaster VM join TBL_GatePassIssue GP on GP.VisitorID = VM.VisitorId where VM.VisitorName = 'Ann Smith'"), "the card stored with the pass holder")
    End Sub

    <Test()>
    Public Sub OnlyAGateUserAtAGateWithACardScannerGetsTheScanButton()
        TestDatabase.Create()
        ' Only the gate gets a scanner here; Admin is not yet a gate user, which is the first
        ' case.
        TestDatabase.Execute("Update TBL_Gates set InstalledCardScan = 1 where GateID = 1")
        Dim lstShown As New List(Of Boolean)
        TestSession.Login("Admin", "admin", "Main Gate")
        ' blnSend False closes the form, so only the button's visibility is recorded and no
        ' request is sent.
        Request(Sub(frmAuth) lstShown.Add(frmAuth.btn_scan.Visible), False)
        TestSession.MainForm.mnuLogOff.PerformClick()
        ' GateUser(False) makes Admin a gate user but sets InstalledCardScan back to 0, which is
        ' the second case.
        GateUser(False)
        Request(Sub(frmAuth) lstShown.Add(frmAuth.btn_scan.Visible), False)
        Assert.AreEqual("False False", String.Join(" ", lstShown), "not a gate user; a gate without a scanner")
    End Sub

    <Test()>
    Public Sub AScanWithNoCardTellsSoAndTheRequestGoesOnWithoutACard()
        TestDatabase.Create()
        GateUser(True)
        TestDatabase.Execute("Update TBL_Parameters set StoreCardIMG = 1")
        ' With no CARDSCAN_IMAGE there is no card, which the test expects the scanner to report as
        ' a message.
        Environment.SetEnvironmentVariable("CARDSCAN_IMAGE", Nothing)
        ' Here the scan counts as done once a message has been collected, and Close dismisses the
        ' window without posting.
        WhenScanned(Function(frmScan) Dialogs.Texts.Count > 0, Sub(frmScan) frmScan.btnClose.PerformClick())
        Dim intTranId As Integer = Request(Sub(frmAuth) frmAuth.btn_scan.PerformClick(), True)
        Assert.AreEqual("AcquireImage failed: no card in the scanner", Dialogs.Texts.FirstOrDefault(), "the scanner's message, then Cancel")
        ' A count of 1 means this request's visitor row exists with a null VisitorCard.
        Assert.AreEqual(1, CInt(TestDatabase.Scalar("Select count(*) from TBL_VisitorMaster VM join TBL_Transaction TR on TR.VisitorId = VM.VisitorId where VM.VisitorCard is null and TR.TranId = " & intTranId)), "sent without a card")
    End Sub

    <Test()>
    Public Sub TheAlbumRefusesAPictureWithoutImageOrTitleAndDropsThoseOfACancelledRequest()
        TestDatabase.Create()
        GateUser(False)
        Environment.SetEnvironmentVariable("WEBCAM_IMAGE", Picture("camera.png", Color.Red))
        Dim intSaved As Integer
        Dialogs.OnForm("frm_ImageCapture", Sub(f)
                                               Dim frmAlbum As frm_ImageCapture = DirectCast(f, frm_ImageCapture)
                                               ' Save before any capture gives 'No Image
                                               ' selected...'. After the two capture clicks, Save
                                               ' without a title gives 'Please Enter Image
                                               ' Title...'. Only the titled Save stores a row.
                                               frmAlbum.btnSaveImg.PerformClick()
                                               frmAlbum.btnCapturePhoto.PerformClick()
                                               frmAlbum.btnCapturePhoto.PerformClick()
                                               frmAlbum.btnSaveImg.PerformClick()
                                               frmAlbum.txtImgTitle.Text = "Laptop"
                                               frmAlbum.btnSaveImg.PerformClick()
                                               ' Counted inside the handler, while the album's rows
                                               ' still carry TransID 0 and no request exists yet.
                                               intSaved = CInt(TestDatabase.Scalar("Select count(*) from TBL_VisitorPhotos where TransID = 0"))
                                               frmAlbum.btnClose.PerformClick()
                                           End Sub)
        Request(Sub(frmAuth) frmAuth.btnAddImges.PerformClick(), False)
        Assert.AreEqual("No Image selected...|Please Enter Image Title...", String.Join("|", Dialogs.Texts), "refused")
        Assert.AreEqual(1, intSaved, "saved once titled")
        ' The table ends empty, so closing the request without sending removed the photo the album
        ' had saved.
        Assert.AreEqual(0, CInt(TestDatabase.Scalar("Select count(*) from TBL_VisitorPhotos")), "dropped with the cancelled request")
    End Sub

    ''' <summary>
    ''' Runs actUse on the scan window once blnDone says its Load has scanned: the Load lets other
    ''' messages run while it scans, and the window is already shown then.
    ''' </summary>
    Private Sub WhenScanned(ByVal blnDone As Func(Of frm_CardScan, Boolean), ByVal actUse As Action(Of frm_CardScan))
        ' When blnDone is false the same pair is registered again, so the check is made again when
        ' Dialogs next hands over frm_CardScan, instead of acting on a window whose scan has not
        ' finished.
        Dialogs.OnForm("frm_CardScan", Sub(f) If blnDone(DirectCast(f, frm_CardScan)) Then actUse(DirectCast(f, frm_CardScan)) Else WhenScanned(blnDone, actUse))
    End Sub

    ''' <summary>Admin keeps the Main Gate, with or without a card scanner, and logs in there.</summary>
    Private Sub GateUser(ByVal blnScanner As Boolean)
        ' UserId 1 is taken as Admin, the user logged in below, and GateID 1 as Main Gate.
        TestDatabase.Execute("Update tbl_Users set IsGateUser = 1 where UserId = 1")
        TestDatabase.Execute("Insert into TBL_GateUser (GateID, UserID) values (1, 1)")
        ' The bit is written either way, so a call with False also clears a scanner set earlier on
        ' that gate.
        TestDatabase.Execute("Update TBL_Gates set InstalledCardScan = " & If(blnScanner, 1, 0) & " where GateID = 1")
        TestSession.Login("Admin", "admin", "Main Gate")
    End Sub

    ''' <summary>
    ''' Transaction › Authorization › New: actFirst runs on the new form; then a visitor of Acme Tools,
    ''' unless a card gave others, is sent to meet the Administrator (blnSend), or the form is
    ''' cancelled. Returns the last TranId; Dialogs.Texts holds the messages from the form's opening on.
    ''' </summary>
    Private Function Request(ByVal actFirst As Action(Of frm_Authorization), ByVal blnSend As Boolean) As Integer
        ' Cleared first so that Dialogs.Texts holds only messages raised from this request's
        ' opening on.
        Dialogs.Texts.Clear()
        TestSession.MainForm.mnuAuthorization.PerformClick()
        Dim frmGrid As frm_MasterGrid = Application.OpenForms.OfType(Of frm_MasterGrid)().First(Function(f) f.Text = "Authorization")
        Dialogs.OnForm("frm_Authorization", Sub(f)
                                                Dim frmAuth As frm_Authorization = DirectCast(f, frm_Authorization)
                                                actFirst(frmAuth)
                                                ' The defaults fill only empty boxes, so a name and
                                                ' organization posted from a card in actFirst
                                                ' survive. The card test ends with Zenith Labs and
                                                ' Ann Smith, not Acme Tools and Ravi Kumar.
                                                If frmAuth.cmbOrganization.Text = "" Then frmAuth.cmbOrganization.Text = "Acme Tools"
                                                If frmAuth.cmbVisitorName.Text = "" Then frmAuth.cmbVisitorName.Text = "Ravi Kumar"
                                                frmAuth.cmbPersonTomeet.SelectedValue = 1
                                                frmAuth.txtExpectedDuration.Text = "01:00"
                                                frmAuth.cmbVisitType.SelectedValue = 12
                                                frmAuth.cmbVisitorType.SelectedValue = 16
                                                frmAuth.cmbPurpose.Text = "Audit"
                                                ' Send stores the request and notifies the employee;
                                                ' Close leaves without sending.
                                                If blnSend Then frmAuth.btnSend.PerformClick() Else frmAuth.btnClose.PerformClick()
                                            End Sub)
        frmGrid.mnuNew.PerformClick()
        ' isnull gives 0 when TBL_Transaction is empty, as after a cancelled request on a fresh
        ' database. Otherwise it returns the highest TranId.
        Return CInt(TestDatabase.Scalar("Select isnull(max(TranId), 0) from TBL_Transaction"))
    End Function

    ''' <summary>Opens the request at the employee from its popup's link, and runs actOpen on it before closing it.</summary>
    Private Sub AtTheEmployee(ByVal actOpen As Action(Of frm_AuthorizationRequest))
        Dim frmMsg As frm_AuthorizationMessage = Nothing
        ' Polls until a visible, undisposed message form exists; the assertion fails if WaitFor
        ' gives up.
        Assert.IsTrue(Dialogs.WaitFor(Function()
                                          frmMsg = Application.OpenForms.OfType(Of frm_AuthorizationMessage)().FirstOrDefault(Function(f) f.Visible AndAlso Not f.IsDisposed)
                                          Return frmMsg IsNot Nothing
                                      End Function), "the request pops up at the employee")
        ' Registered before the link is clicked, because that click opens the request form.
        Dialogs.OnForm("frm_AuthorizationRequest", Sub(f)
                                                       actOpen(DirectCast(f, frm_AuthorizationRequest))
                                                       f.Close()
                                                   End Sub)
        ' OnLinkClicked is protected, so reflection raises LinkClicked with the label's first
        ' link, as a user's click would.
        GetType(LinkLabel).GetMethod("OnLinkClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frmMsg.lblMessage, {New LinkLabelLinkClickedEventArgs(frmMsg.lblMessage.Links(0))})
    End Sub

    ''' <summary>A 64 x 48 picture of one colour in a file of the test's own; returns its path.</summary>
    Private Function Picture(ByVal strName As String, ByVal clrFill As Color) As String
        ' The names are fixed under the temp folder, so each call with the same name overwrites
        ' the file. 'card.png' becomes phototests-card.png, beside which Card writes
        ' phototests-card.txt.
        Dim strFile As String = Path.Combine(Path.GetTempPath(), "phototests-" & strName)
        Using bmpPicture As New Bitmap(64, 48)
            Using g As Graphics = Graphics.FromImage(bmpPicture)
                g.Clear(clrFill)
            End Using
            bmpPicture.Save(strFile, Imaging.ImageFormat.Png)
        End Using
        Return strFile
    End Function

    ''' <summary>A blue card in the scanner, with these "Field=text" lines as the text read from it.</summary>
    Private Sub Card(ByVal ParamArray strLines() As String)
        Dim strFile As String = Picture("card.png", Color.Blue)
        ' ChangeExtension puts the text beside the image, with the same name and a .txt extension;
        ' each array entry is written as one line.
        File.WriteAllLines(Path.ChangeExtension(strFile, ".txt"), strLines)
        Environment.SetEnvironmentVariable("CARDSCAN_IMAGE", strFile)
    End Sub

    ''' <summary>An image's size and the colour at its middle, e.g. "320x240 red".</summary>
    Private Function Describe(ByVal imgShown As Image) As String
        If imgShown Is Nothing Then Return "no image"
        ' New Bitmap copies the image so that GetPixel can read it. The integer halves give
        ' (32,24) for 64x48 and (160,120) for 320x240.
        Dim clrMiddle As Color = New Bitmap(imgShown).GetPixel(imgShown.Width \ 2, imgShown.Height \ 2)
        ' A pixel with one channel above 200 and the other two below 60 counts as red or blue. Any
        ' other colour falls back to Color.ToString, so a failing assertion shows the actual
        ' pixel.
        Dim strColour As String = If(clrMiddle.R > 200 AndAlso clrMiddle.G < 60 AndAlso clrMiddle.B < 60, "red", If(clrMiddle.B > 200 AndAlso clrMiddle.R < 60 AndAlso clrMiddle.G < 60, "blue", clrMiddle.ToString()))
        Return imgShown.Width & "x" & imgShown.Height & " " & strColour
    End Function

    ''' <summary>Describe for the image a query reads from the database.</summary>
    Private Function Stored(ByVal strSql As String) As String
        Dim objImage As Object = TestDatabase.Scalar(strSql)
        ' Nothing means the query found no row and DBNull means a null column; both read as 'no
        ' image'.
        If objImage Is Nothing OrElse IsDBNull(objImage) Then Return "no image"
        Return Describe(Image.FromStream(New MemoryStream(CType(objImage, Byte()))))
    End Function
End Class
