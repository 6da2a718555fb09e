''' <summary>
''' Takes the visitor's photo from the web camera for the entry forms.
''' </summary>
Public Class clsCapturePhoto

    Public Sub InsertPhoto(ByVal btnCapture As Button, ByVal lblCapture As Label, ByRef blnPhotoClicked As Boolean, ByVal picPhoto As PictureBox)
    End Sub

    ''' <summary>
    ''' Returns a copy of the image drawn at the given size.
    ''' </summary>
    Public Shared Function GetThumbNail(ByVal imgSource As Image, ByVal intWidth As Integer, ByVal intHeight As Integer) As Image
        Return New Bitmap(imgSource, intWidth, intHeight)
    End Function
End Class
