Imports System.IO

''' <summary>
''' Reads back what the program printed: CUPS's PDF printer (cups-pdf) writes each job to ~/PDF.
''' </summary>
Public Module PdfPrinter
    ''' <summary>
    ''' The text of the last page the PDF printer wrote after dtStart, read back by OCR from a
    ''' 300 dpi image of it.
    ''' </summary>
    Public Function PrintedText(ByVal dtStart As Date) As String
        Dim strDir As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
        Dim fiPdf As FileInfo = Nothing
        Dialogs.WaitFor(Function()
                            If Not Directory.Exists(strDir) Then Return False
                            fiPdf = New DirectoryInfo(strDir).GetFiles("*.pdf").Where(Function(f) f.LastWriteTime >= dtStart.AddSeconds(-1)).OrderBy(Function(f) f.LastWriteTime).LastOrDefault()
                            Return fiPdf IsNot Nothing AndAlso File.ReadAllText(fiPdf.FullName).TrimEnd().EndsWith("%%EOF")
                        End Function)
        Assert.IsTrue(fiPdf IsNot Nothing, "printed to the PDF printer")
        Dim strPng As String = Path.Combine(Path.GetTempPath(), "printed")
        Process.Start("pdftoppm", "-r 300 -gray -singlefile -png """ & fiPdf.FullName & """ " & strPng).WaitForExit()
        Using prcOcr As Process = Process.Start(New ProcessStartInfo("tesseract", strPng & ".png stdout") With {.UseShellExecute = False, .RedirectStandardOutput = True})
            Return prcOcr.StandardOutput.ReadToEnd()
        End Using
    End Function
End Module
