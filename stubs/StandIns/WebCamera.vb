' Stand-in for the web camera (a video-capture device, reached on Windows through its capture
' driver). Plain: what the camera sees is the image file named by the environment variable
' WEBCAM_IMAGE, read afresh for every frame; when it names no image file there is no camera.
Imports System.Drawing
Imports System.IO

Namespace WebCamera

    Public Module CaptureDevice

        ''' <summary>
        ''' The frame the camera sees now, or Nothing when no camera is connected.
        ''' </summary>
        Public Function GrabFrame() As Bitmap
            Dim strFile As String = Environment.GetEnvironmentVariable("WEBCAM_IMAGE")
            If String.IsNullOrEmpty(strFile) OrElse Not File.Exists(strFile) Then Return Nothing
            Using fs As New FileStream(strFile, FileMode.Open, FileAccess.Read)
                Using img As Image = Image.FromStream(fs)
                    Return New Bitmap(img)
                End Using
            End Using
        End Function

    End Module

End Namespace
