Imports System.Data.SqlClient
Imports System.IO
''' <summary>
''' The form shows one visit's photos: EditImgList or ViewImages must be called first, because they
''' set TransID and create VisitorImgs, which Save, Remove and the thumbnail clicks all rely on.
''' txtImgID holds the selected photo's ID, and 0 means a new photo that has not been saved yet.
''' </summary>
Public Class frm_ImageCapture

#Region "Class Level Variables..."
    Dim clsCapPhoto As New clsCapturePhoto
    Dim blnPhotoClicked As Boolean
    ''' <summary>
    ''' Thumbnails in display order, each a PictureBox whose Tag holds its ImgID. It stays Nothing
    ''' until LoadImages runs.
    ''' </summary>
    Dim VisitorImgs As ArrayList
    Dim clsFuncObj As New clsFunctions
    Dim clsProcObj As New clsProcedures
    ''' <summary>
    ''' Visit key used by SaveImg. Only EditImgList and ViewImages set it.
    ''' </summary>
    Dim TransID As Integer
#End Region

#Region "Initialization and Shut down Code..."
#End Region

#Region "Private Functions & Subroutines..."

#End Region

#Region "Event Methods..."

    Private Sub mnuInsertPhoto_Click(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    ''' <summary>
    ''' Editing entry point. It fills the visitor header, then builds the thumbnail row, which
    ''' selects the last photo and shows its details.
    ''' </summary>
    Public Sub EditImgList(ByVal VTransID As Integer)

        ' Show Visitor Detail...
        TransID = VTransID
        ShowVisitorDetail(VTransID)

        ' Show all Images...
        LoadImages(VTransID)
    End Sub
    ''' <summary>
    ''' Read-only entry point: the editing buttons are hidden before loading, so only thumbnail
    ''' clicks stay active.
    ''' </summary>
    Public Sub ViewImages(ByVal VTransID As Integer)
        TransID = VTransID
        ' Hide the editing buttons...
        btnNewImg.Visible = False
        btnSaveImg.Visible = False
        btnRemImg.Visible = False
        btnCapturePhoto.Visible = False
        btnBrowsePic.Visible = False

        ' Show Visitor Detail...
        ShowVisitorDetail(VTransID)

        ' Show all Images...
        LoadImages(VTransID)
        ' LoadImages already showed the last photo's title and description. Here they are shown
        ' again for the same last photo, which keeps the selection border and txtImgID.
        If VisitorImgs.Count > 0 Then
            ShowImageDetail(VisitorImgs(VisitorImgs.Count - 1).Tag)
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds VisitorImgs from every TBL_VisitorPhotos row of the visit. Each stored byte array
    ''' is decoded into a thumbnail, with the ImgID in its Tag and "ImgID:Title" as its tooltip. The
    ''' large picture box is not filled here; only a thumbnail click, capture or browse sets it.
    ''' </summary>
    Private Sub LoadImages(ByVal VTransID As Integer)
        VisitorImgs = New ArrayList
        Dim sqlRd As SqlDataReader = Nothing
        Dim Visitorimg As PictureBox
        Dim imgID As Short
        Try
            sqlRd = clsFuncObj.GetDataReader("Select * from TBL_VisitorPhotos where TransID=" & VTransID)
            If sqlRd.HasRows = True Then

                ' Get the images...
                Do While sqlRd.Read = True

                    ' Get the Image List...
                    Visitorimg = New PictureBox

                    ' No Of images...
                    imgID = VisitorImgs.Count
                    ' InitializeImg places every thumbnail at (4,4); SetImagePosition spreads them
                    ' out once all rows are read.
                    InitializeImg(Visitorimg)
                    If imgID > 0 Then
                        Visitorimg.Name = "img" & (imgID + 1)
                    End If

                    ' Get the image...
                    Dim image() As Byte = DirectCast(sqlRd("Image"), Byte())
                    Dim stream As MemoryStream = New MemoryStream(image)
                    Visitorimg.Image = System.Drawing.Image.FromStream(stream)
                    ToolTip1.SetToolTip(Visitorimg, sqlRd("ImgID") & ":" & sqlRd("ImgTitle"))
                    Visitorimg.Tag = sqlRd("ImgID")
                    VisitorImgs.Add((Visitorimg))
                Loop

                ' Close the reader...
                sqlRd.Close()

                ' Set the Images Position...
                SetImagePosition()

                ' Show Defalt Image-Detail...
                txtImgID.Text = CType(VisitorImgs(VisitorImgs.Count - 1), PictureBox).Tag
                ' With rows present, the last loaded photo becomes the current one: its ID goes
                ' into txtImgID, it gets the border, and its title and description are shown.
                setImgSelection(Val(txtImgID.Text))
                If Val(txtImgID.Text) > 0 Then
                    ShowImageDetail(Val(txtImgID.Text))
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, SMGLib.strGlbApplicationName)
        Finally
            If sqlRd IsNot Nothing AndAlso Not sqlRd.IsClosed Then
                sqlRd.Close()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Date and time come from the current clock, not from the visit record; only the visitor name
    ''' is read through the transaction.
    ''' </summary>
    Private Sub ShowVisitorDetail(ByVal VTransID As Integer)
        txtDate.Text = Format(Today, "dd/MM/yyyy")
        txtTime.Text = Format(Now, "hh:mm tt")
        txtVisitor.Text = clsFuncObj.FindFieldValue("Select VisitorName from tbl_visitormaster VM, tbl_Transaction TR where VM.VisitorId = TR.visitorId and TR.TranId = " & VTransID, "VisitorName")
    End Sub

    ''' <summary>
    ''' When no row matches ImgId, the title and description boxes keep whatever they held before.
    ''' </summary>
    Private Sub ShowImageDetail(ByVal ImgId As Integer)
        Dim sqlRd As SqlDataReader
        Try
            sqlRd = clsFuncObj.GetDataReader("Select * from TBL_VisitorPhotos where ImgID=" & ImgId)
            If sqlRd.HasRows = True Then
                sqlRd.Read()
                txtImgTitle.Text = sqlRd("ImgTitle")
                txtImgDesc.Text = sqlRd("ImgDesc")
            End If
            sqlRd.Close()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, SMGLib.strGlbApplicationName)
        End Try
    End Sub

    Private Sub btnCapturePhoto_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCapturePhoto.Click
        clsCapPhoto.InsertPhoto(btnCapturePhoto, lblCapture, blnPhotoClicked, PicVisitorPhoto)
    End Sub

    ''' <summary>
    ''' A browsed file only replaces the large picture; nothing is stored until Save is pressed.
    ''' </summary>
    Private Sub btnBrowsePic_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnBrowsePic.Click
        OpenDialog.Filter = "Pictures Files(*.bmp;*.gif;*.jpg;*.jpeg;*.jpe)|*.bmp;*.gif;*.jpg;*.jpeg;*.jpe"
        If OpenDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            PicVisitorPhoto.Image = System.Drawing.Bitmap.FromFile(OpenDialog.FileName)
        End If
    End Sub

    ''' <summary>
    ''' A picture and a non-blank title are required; the description may be empty.
    ''' </summary>
    Private Function ValidateInput() As Boolean
        If PicVisitorPhoto.Image Is Nothing Then
            MsgBox("No Image selected...", MsgBoxStyle.Exclamation, SMGLib.strGlbApplicationName)
            Return False
        End If

        If Trim(txtImgTitle.Text) = "" Then
            MsgBox("Please Enter Image Title...", MsgBoxStyle.Exclamation, SMGLib.strGlbApplicationName)
            txtImgTitle.Focus()
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Saves the current picture and text. If txtImgID is 0 or less, a new row is added along with
    ''' a new thumbnail; otherwise the existing thumbnail whose Tag equals the returned ID gets the
    ''' new picture.
    ''' </summary>
    Private Sub btnSaveImg_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSaveImg.Click

        Dim ReturnID As Integer = 0

        Dim Visitorimg As PictureBox
        Dim ImgID As Short
        Try
            If ValidateInput() = False Then
                Exit Sub
            End If

            ' SaveImg throws on database errors, and those end up in the Catch below; a result of
            ' zero or less means the procedure returned no ID.
            ReturnID = SaveImg(TransID, Val(txtImgID.Text))
            If ReturnID <= 0 Then
                MsgBox("Error saving Image details...", MsgBoxStyle.Exclamation, SMGLib.strGlbApplicationName)
                Exit Sub
            End If
            If Val(txtImgID.Text) <= 0 Then
                Visitorimg = New PictureBox

                ' No Of images...
                ImgID = VisitorImgs.Count
                InitializeImg(Visitorimg)
                Visitorimg.Name = "img" & (ImgID + 1)
                Visitorimg.Image = PicVisitorPhoto.Image
                If ImgID > 0 Then
                    ' Same spacing as SetImagePosition: after a thumbnail at Left 4 with width
                    ' 125, the next goes at 4+125+10 = 139.
                    Visitorimg.Left = VisitorImgs(ImgID - 1).Left + VisitorImgs(ImgID - 1).Width + 10
                End If
                ToolTip1.SetToolTip(Visitorimg, ReturnID & ":" & txtImgTitle.Text)
                Visitorimg.Tag = ReturnID
                VisitorImgs.Add((Visitorimg))

                ' Storing the new ID makes the next Save of this photo an update instead of a
                ' second insert.
                txtImgID.Text = ReturnID
                setImgSelection(ReturnID)
            Else
                For Each Visitorimg In VisitorImgs
                    If Visitorimg.Tag = ReturnID Then
                        Visitorimg.Image = PicVisitorPhoto.Image
                        Exit For
                    End If
                Next
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, SMGLib.strGlbApplicationName)
        End Try

    End Sub

    Private Function SaveImg(ByVal VtransID As Integer, ByVal ImgID As Integer) As Integer

        Dim sqlcmd As New SqlCommand

        Try
            sqlcmd.Connection = Cnn
            sqlcmd.CommandType = CommandType.StoredProcedure
            sqlcmd.CommandText = "USP_SaveVisitorPhotos"
            OpenConnection()

            With sqlcmd.Parameters
                .Add(New SqlParameter("@ImgID", ImgID))
                .Add(New SqlParameter("@TransID", VtransID))
                .Add(New SqlParameter("@TrDate", Format(Now, "MM/dd/yyyy hh:mm tt")))
                .Add(New SqlParameter("@ImgTitle", Trim(txtImgTitle.Text)))
                .Add(New SqlParameter("@ImgDesc", Trim(txtImgDesc.Text)))

                If Not PicVisitorPhoto.Image Is Nothing Then

                    'Get the Image from pic box into a memory stream...
                    Dim MS As New MemoryStream

                    'Resize Bmp Image ...
                    Dim objImage As Image
                    objImage = clsCapturePhoto.GetThumbNail(PicVisitorPhoto.Image, 320, 240)
                    objImage.Save(MS, System.Drawing.Imaging.ImageFormat.Jpeg)

                    'Convert the info in the memory stream into 
                    'a byte array...
                    Dim ByteImg() As Byte
                    ' ReDim takes the upper bound, so a 5000-byte stream gives indices 0 to 4999,
                    ' exactly its length.
                    ReDim ByteImg(MS.Length - 1)
                    ' Save leaves the stream position at its end; without rewinding, Read would
                    ' copy nothing.
                    MS.Position = 0
                    MS.Read(ByteImg, 0, MS.Length)
                    objImage.Dispose()
                    MS.Dispose()

                    'Add the imagefile parameter...
                    Dim p As New SqlParameter("@Image", SqlDbType.Image)
                    p.Value = ByteImg
                    .Add(p)
                Else
                    'No Images are selected for this aplication...( This code will be 
                    'usually not executed...)
                    Dim p As New SqlParameter("@Image", SqlDbType.Image)
                    p.Value = Nothing
                    .Add(p)
                End If

                ' Add the Return parameter...
                Dim pReturn As New SqlParameter("@ReturnID", SqlDbType.Int)
                pReturn.Direction = ParameterDirection.Output
                .Add(pReturn)
            End With
            sqlcmd.ExecuteNonQuery()
            If sqlcmd.Parameters("@ReturnID").Value > 0 Then
                Return sqlcmd.Parameters("@ReturnID").Value
            Else
                Return -1
            End If

        Catch ex As Exception
            Throw ex
        Finally
            If Cnn.State = ConnectionState.Open Then
                Cnn.Close()
            End If
        End Try
    End Function

    ''' <summary>
    ''' Gives a thumbnail its fixed 125x115 size, puts it in pnlImgList and hooks it to the shared
    ''' click handler. Its Left must be set afterwards.
    ''' </summary>
    Private Sub InitializeImg(ByVal MyImg As PictureBox)
        MyImg.Size = New System.Drawing.Size(125, 115)
        MyImg.Location = New System.Drawing.Point(4, 4)
        MyImg.BorderStyle = BorderStyle.None
        MyImg.SizeMode = PictureBoxSizeMode.StretchImage
        MyImg.Parent = pnlImgList
        MyImg.Visible = True
        AddHandler MyImg.Click, AddressOf Img1_Click
    End Sub

    ''' <summary>
    ''' Shared by all thumbnails: the sender's Tag gives the ImgID, which becomes current. The large
    ''' picture receives the thumbnail's own Image object.
    ''' </summary>
    Private Sub Img1_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim Visitorimg As PictureBox = DirectCast(sender, PictureBox)

        txtImgID.Text = Val(Visitorimg.Tag)

        PicVisitorPhoto.Image = Visitorimg.Image
        ShowImageDetail(Val(Visitorimg.Tag))
        setImgSelection(Val(Visitorimg.Tag))
    End Sub

    ''' <summary>
    ''' Puts a border only on the thumbnail whose Tag equals intImgID; callers pass -1 to clear
    ''' every border.
    ''' </summary>
    Private Sub setImgSelection(ByVal intImgID As Integer)
        For Each Visitorimg As PictureBox In VisitorImgs
            If Visitorimg.Tag = intImgID Then
                Visitorimg.BorderStyle = BorderStyle.FixedSingle
            Else
                Visitorimg.BorderStyle = BorderStyle.None
            End If
        Next
    End Sub

    ''' <summary>
    ''' Lays out the thumbnails left to right with a 10-pixel gap: Left is 4, 139, 274 and so on.
    ''' pnlImgList's AutoScroll handles rows wider than the panel.
    ''' </summary>
    Private Sub SetImagePosition()
        Dim intcnt As Short
        Dim NewImg As PictureBox
        If VisitorImgs.Count = 0 Then
            Exit Sub
        End If
        CType(VisitorImgs(0), PictureBox).Left = 4
        For intcnt = 1 To VisitorImgs.Count - 1
            NewImg = VisitorImgs(intcnt)
            NewImg.Left = CType(VisitorImgs(intcnt - 1), PictureBox).Left + CType(VisitorImgs(intcnt - 1), PictureBox).Width + 10
        Next
    End Sub

    ''' <summary>
    ''' Clearing sets txtImgID to 0, so the next Save inserts a new row.
    ''' </summary>
    Private Sub btnNewImg_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnNewImg.Click
        ClearDetails()
        setImgSelection(-1)
    End Sub

    ''' <summary>
    ''' Deletes the current photo by ID, then drops its thumbnail and closes the gap. The connection
    ''' is closed in Finally whether or not the delete succeeds.
    ''' </summary>
    Private Sub btnRemImg_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRemImg.Click
        Dim ImgId As Integer = 0
        ImgId = Val(txtImgID.Text)
        Dim sqlcmd As New SqlCommand
        Try
            sqlcmd.Connection = Cnn
            sqlcmd.CommandType = CommandType.Text
            sqlcmd.CommandText = "Delete from TBL_VisitorPhotos Where ImgID=@ImgID"
            sqlcmd.Parameters.Add(New SqlParameter("@ImgID", ImgId))
            OpenConnection()
            sqlcmd.ExecuteNonQuery()
            ClearDetails()
            For Each img As PictureBox In VisitorImgs
                If img.Tag = ImgId Then
                    ' Exit For right after Remove is required, because changing an ArrayList
                    ' invalidates the For Each enumerator and the next step would throw.
                    VisitorImgs.Remove(img)
                    img.Dispose()
                    Exit For
                End If
            Next
            SetImagePosition()
            setImgSelection(-1)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, SMGLib.strGlbApplicationName)
        Finally
            If Cnn.State = ConnectionState.Open Then
                Cnn.Close()
            End If
        End Try
    End Sub

    Private Sub ClearDetails()
        txtImgTitle.Clear()
        txtImgDesc.Clear()
        PicVisitorPhoto.Image = Nothing
        ' 0 is the marker that btnSaveImg_Click reads as "new photo".
        txtImgID.Text = 0
    End Sub


#End Region
End Class
