' Stand-in for the business-card scanner's SDK (the "Card Scan 700c" recognition toolkit, a Windows
' DLL with its VB declaration module). Plain: the card is an image file named by the environment
' variable CARDSCAN_IMAGE, and its recognised text is read from a text file of the same name with the
' extension .txt, one "Field=text" a line (a field given twice gets two lines of text).
Imports System.Collections.Generic
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.IO

Namespace CardScanSDK

    Public Module CRTK

        ''' <summary>
        ''' Handle of the scanned card image; 0 when there is none.
        ''' </summary>
        Public hRTK As Integer

        Private imgCard As Bitmap
        Private strCardFile As String
        Private ReadOnly dicFields As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

        Public Function InitLibrary() As Boolean
            Return True
        End Function

        Public Sub TermLibrary()
            CRTK_ImageDestroy(hRTK)
        End Sub

        ''' <summary>
        ''' Scans one card: False, after the failure is shown, when CARDSCAN_IMAGE names no image file.
        ''' </summary>
        Public Function AcquireImage() As Boolean
            strCardFile = Environment.GetEnvironmentVariable("CARDSCAN_IMAGE")
            If String.IsNullOrEmpty(strCardFile) OrElse Not File.Exists(strCardFile) Then Return CheckStatus(-2, "AcquireImage")
            Using fs As New FileStream(strCardFile, FileMode.Open, FileAccess.Read)
                Using img As Image = Image.FromStream(fs)
                    imgCard = New Bitmap(img)
                End Using
            End Using
            hRTK = 1
            Return True
        End Function

        ''' <summary>
        ''' Reads the card's text file; 0 is success, -1 no card image.
        ''' </summary>
        Public Function CRTK_Recognize(ByVal hImage As Integer, ByVal strOptions As String, ByVal intFlags As Integer) As Integer
            If hImage = 0 OrElse imgCard Is Nothing Then Return -1
            dicFields.Clear()
            Dim strTextFile As String = Path.ChangeExtension(strCardFile, ".txt")
            If File.Exists(strTextFile) Then
                For Each strLine As String In File.ReadAllLines(strTextFile)
                    Dim intPos As Integer = strLine.IndexOf("="c)
                    If intPos <= 0 Then Continue For
                    Dim strField As String = strLine.Substring(0, intPos).Trim()
                    Dim strText As String = strLine.Substring(intPos + 1).Trim()
                    If dicFields.ContainsKey(strField) Then
                        dicFields(strField) &= vbNewLine & strText
                    Else
                        dicFields(strField) = strText
                    End If
                Next
            End If
            Return 0
        End Function

        ''' <summary>
        ''' True for status 0; any other status is shown as the failure of the function named.
        ''' </summary>
        Public Function CheckStatus(ByVal intStatus As Integer, ByVal strFunction As String) As Boolean
            If intStatus <> 0 Then MsgBox(strFunction & " failed: " & If(intStatus = -2, "no card in the scanner", "status " & intStatus), MsgBoxStyle.Critical, "Card Scan")
            Return intStatus = 0
        End Function

        Public Function CRTK_ImageDestroy(ByVal hImage As Integer) As Integer
            If imgCard IsNot Nothing Then imgCard.Dispose()
            imgCard = Nothing
            hRTK = 0
            Return 0
        End Function

        Public Sub GetCropRectangle(ByRef intX As Integer, ByRef intY As Integer, ByRef intWidth As Integer, ByRef intHeight As Integer)
            intX = 0
            intY = 0
            intWidth = If(imgCard Is Nothing, 0, imgCard.Width)
            intHeight = If(imgCard Is Nothing, 0, imgCard.Height)
        End Sub

        ''' <summary>
        ''' Angles are in hundredths of a degree; the card image is taken as it is.
        ''' </summary>
        Public Sub GetSkewAngle(ByRef intAngleX100 As Integer)
            intAngleX100 = 0
        End Sub

        Public Sub GetRotateAngle(ByRef intAngleX100 As Integer)
            intAngleX100 = 0
        End Sub

        ''' <summary>
        ''' The text of a field, or Nothing when the card has none.
        ''' </summary>
        Public Function GetTextEx(ByVal strField As String, ByRef intConfidence As Integer) As String
            Dim strText As String = Nothing
            If dicFields.TryGetValue(strField, strText) Then
                intConfidence = 100
            Else
                intConfidence = 0
            End If
            Return strText
        End Function

        ''' <summary>
        ''' Writes the card image to the file as JPEG.
        ''' </summary>
        Public Function ExportImage(ByVal strFile As String) As Boolean
            If imgCard Is Nothing Then Return False
            Using fs As New FileStream(strFile, FileMode.Create, FileAccess.Write)
                imgCard.Save(fs, ImageFormat.Jpeg)
            End Using
            Return True
        End Function

    End Module

End Namespace
