''' <summary>
''' Takes the visitor's photo from the web camera for the entry forms.
''' </summary>
Public Class clsCapturePhoto

    ''' <summary>
    ''' The camera's picture, laid over the photo box between the two clicks.
    ''' </summary>
    Private picPreview As PictureBox

    ''' <summary>
    ''' Two clicks of the camera button. The first (Tag "Preview") shows the camera's picture over
    ''' the photo box; the second (Tag "Capture") takes the frame, leaves it in Temp.bmp beside the
    ''' program and puts it in the photo box.
    ''' </summary>
    Public Sub InsertPhoto(ByVal btnCapture As Button, ByVal lblCapture As Label, ByRef blnPhotoClicked As Boolean, ByVal picPhoto As PictureBox)
        Dim imgFrame As Bitmap = WebCamera.GrabFrame()
        If imgFrame Is Nothing Then
            MsgBox("Camera not found...", MsgBoxStyle.Exclamation, SMGLib.strGlbApplicationName)
            Exit Sub
        End If

        If btnCapture.Tag = "Preview" Then
            picPreview = New PictureBox
            picPreview.Dock = DockStyle.Fill
            picPreview.SizeMode = PictureBoxSizeMode.StretchImage
            picPreview.Image = imgFrame
            picPhoto.Controls.Add(picPreview)
            btnCapture.Tag = "Capture"
            btnCapture.Image = My.Resources.camera_show
            lblCapture.Text = "Click again to capture"
            blnPhotoClicked = False
        Else
            Using fs As New IO.FileStream(Application.StartupPath & "\Temp.bmp", IO.FileMode.Create, IO.FileAccess.Write)
                imgFrame.Save(fs, Imaging.ImageFormat.Bmp)
            End Using
            picPhoto.Image = imgFrame
            picPreview.Dispose()
            picPreview = Nothing
            btnCapture.Tag = "Preview"
            btnCapture.Image = My.Resources.camera
            lblCapture.Text = Nothing
            blnPhotoClicked = True
        End If
    End Sub

    ''' <summary>
    ''' Returns a copy of the image drawn at the given size.
    ''' </summary>
    Public Shared Function GetThumbNail(ByVal imgSource As Image, ByVal intWidth As Integer, ByVal intHeight As Integer) As Image
        Return New Bitmap(imgSource, intWidth, intHeight)
    End Function
End Class
