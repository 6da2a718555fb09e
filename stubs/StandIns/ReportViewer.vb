' Stand-in for Microsoft ReportViewer for WinForms (Microsoft.Reporting.WinForms), the renderer of
' local .rdlc reports. Plain: it reads from the report file its text boxes (each a literal, a report
' parameter or a field of the first row, in the date format the box gives) and its table (the
' headings and the field of each column, over the data source named by the table's data set). The
' viewer shows the text boxes where the file places them, the table's rows in a grid below them and
' the text boxes placed after the table under the grid; its Print button prints the same, page after
' page, on the default printer (CUPS's PDF printer here).
Imports System.Collections.Generic
Imports System.Collections.ObjectModel
Imports System.Data
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Globalization
Imports System.Linq
Imports System.Text.RegularExpressions
Imports System.Windows.Forms
Imports System.Xml.Linq

Namespace Microsoft.Reporting.WinForms

    Public Class ReportViewer
        Inherits UserControl

        Private ReadOnly tsReport As New ToolStrip
        Private WithEvents btnPrint As New ToolStripButton("Print")
        Private ReadOnly pnlHeader As New Panel
        Private ReadOnly pnlFooter As New Panel
        Private ReadOnly grdReport As New DataGridView
        Private objLocalReport As New LocalReport
        Private objShown As ReportPage
        Private WithEvents docReport As PrintDocument
        Private intNextRow As Integer

        Public Sub New()
            grdReport.Dock = DockStyle.Fill
            grdReport.ReadOnly = True
            grdReport.AllowUserToAddRows = False
            grdReport.AllowUserToDeleteRows = False
            grdReport.RowHeadersVisible = False
            grdReport.BackgroundColor = Color.White
            pnlHeader.Dock = DockStyle.Top
            pnlHeader.BackColor = Color.White
            pnlHeader.Height = 0
            pnlFooter.Dock = DockStyle.Bottom
            pnlFooter.BackColor = Color.White
            pnlFooter.Height = 0
            btnPrint.Enabled = False
            tsReport.Items.Add(btnPrint)
            Controls.Add(grdReport)
            Controls.Add(pnlFooter)
            Controls.Add(pnlHeader)
            Controls.Add(tsReport)
        End Sub

        Public ReadOnly Property LocalReport As LocalReport
            Get
                Return objLocalReport
            End Get
        End Property

        ''' <summary>
        ''' Drops the report: a new, empty LocalReport and an empty view.
        ''' </summary>
        Public Sub Reset()
            objLocalReport = New LocalReport
            ShowPage(Nothing)
        End Sub

        ''' <summary>
        ''' Lays out the report file over the data sources and parameters given; an error in them is
        ''' shown in place of the report, as the viewer does.
        ''' </summary>
        Public Sub RefreshReport()
            If String.IsNullOrEmpty(objLocalReport.ReportPath) Then
                ShowPage(Nothing)
                Exit Sub
            End If
            Try
                ShowPage(objLocalReport.Render())
            Catch ex As Exception
                ShowPage(Nothing)
                pnlHeader.Controls.Add(New Label With {.Text = "An error occurred during local report processing. " & ex.Message, .ForeColor = Color.Red, .Dock = DockStyle.Fill})
                pnlHeader.Height = 60
            End Try
        End Sub

        Private Sub ShowPage(ByVal objPage As ReportPage)
            objShown = objPage
            pnlHeader.Controls.Clear()
            pnlFooter.Controls.Clear()
            pnlHeader.Height = 0
            pnlFooter.Height = 0
            grdReport.DataSource = Nothing
            btnPrint.Enabled = objPage IsNot Nothing
            If objPage Is Nothing Then Exit Sub
            ' The file measures in inches; the screen shows 96 points an inch.
            For Each objBox As ReportBox In objPage.Boxes
                Dim pnlIn As Panel = If(objBox.AfterTable, pnlFooter, pnlHeader)
                Dim sngTop As Single = If(objBox.AfterTable, objBox.Top - objPage.TableBottom, objBox.Top)
                pnlIn.Controls.Add(New Label With {.Text = objBox.Text, .AutoSize = False, .Font = New Font("Arial", objBox.FontSize, If(objBox.Bold, FontStyle.Bold, FontStyle.Regular)),
                                                    .Location = New Point(CInt(objBox.Left * 96), CInt(sngTop * 96)), .Size = New Size(CInt(objBox.Width * 96), CInt(objBox.Height * 96))})
                pnlIn.Height = Math.Max(pnlIn.Height, CInt((sngTop + objBox.Height) * 96) + 4)
            Next
            If objPage.Rows IsNot Nothing Then
                pnlHeader.Height = Math.Max(pnlHeader.Height, CInt(objPage.TableTop * 96))
                grdReport.DataSource = objPage.Rows
                For intCol As Integer = 0 To grdReport.Columns.Count - 1
                    grdReport.Columns(intCol).Width = CInt(objPage.ColumnWidths(intCol) * 96)
                    grdReport.Columns(intCol).SortMode = DataGridViewColumnSortMode.NotSortable
                Next
            End If
        End Sub

        ''' <summary>
        ''' Prints the report shown on the default printer.
        ''' </summary>
        Private Sub btnPrint_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPrint.Click
            Try
                docReport = New PrintDocument
                docReport.DocumentName = objShown.Title
                docReport.DefaultPageSettings.Landscape = objShown.Landscape
                docReport.DefaultPageSettings.Margins = New Margins(40, 40, 40, 40)
                intNextRow = 0
                docReport.Print()
            Catch ex As Exception
                MessageBox.Show(ex.Message, objShown.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Sub

        ''' <summary>
        ''' One page: on the first, the text boxes above the table where the file places them; then the
        ''' headings and as many rows as fit; on the last, the text boxes after the table. Under Mono
        ''' the printer's graphics place text in points but lines in page units, so the page is drawn
        ''' on a bitmap there and the bitmap printed.
        ''' </summary>
        Private Sub docReport_PrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs) Handles docReport.PrintPage
            If Type.GetType("Mono.Runtime") Is Nothing Then
                DrawPage(e.Graphics, e.MarginBounds, e)
                Exit Sub
            End If
            ' Mono gives the bounds of a landscape page as if it stood upright.
            Dim szPage As Size = e.PageBounds.Size
            If e.PageSettings.Landscape AndAlso szPage.Width < szPage.Height Then szPage = New Size(szPage.Height, szPage.Width)
            Using bmpPage As New Bitmap(szPage.Width * 3, szPage.Height * 3)
                ' 100 dpi makes one pixel one page unit; the scale then gives 300 dots per inch.
                bmpPage.SetResolution(100, 100)
                Using grpPage As Graphics = Graphics.FromImage(bmpPage)
                    grpPage.Clear(Color.White)
                    grpPage.ScaleTransform(3, 3)
                    DrawPage(grpPage, New Rectangle(40, 40, szPage.Width - 80, szPage.Height - 80), e)
                End Using
                e.Graphics.DrawImage(bmpPage, New Rectangle(Point.Empty, szPage))
            End Using
        End Sub

        ''' <summary>
        ''' Draws one page in hundredths of an inch from the page's top left corner.
        ''' </summary>
        Private Sub DrawPage(ByVal grpPage As Graphics, ByVal rcPage As Rectangle, ByVal e As PrintPageEventArgs)
            Dim fntHead As New Font("Arial", 8, FontStyle.Bold)
            Dim fntRow As New Font("Arial", 8)
            Dim sfCell As New StringFormat(StringFormatFlags.NoWrap) With {.Trimming = StringTrimming.EllipsisCharacter}
            Dim sngY As Single = rcPage.Top
            If intNextRow = 0 Then
                For Each objBox As ReportBox In objShown.Boxes.Where(Function(b) Not b.AfterTable)
                    DrawBox(grpPage, objBox, rcPage.Left, rcPage.Top)
                Next
                sngY = rcPage.Top + objShown.TableTop * 100
            End If
            Dim sngLine As Single = 25
            If objShown.Rows IsNot Nothing Then
                Dim sngX As Single = rcPage.Left + objShown.TableLeft * 100
                For intCol As Integer = 0 To objShown.Rows.Columns.Count - 1
                    Dim rcCell As New RectangleF(sngX, sngY, objShown.ColumnWidths(intCol) * 100, sngLine)
                    grpPage.DrawRectangle(Pens.Black, rcCell.X, rcCell.Y, rcCell.Width, rcCell.Height)
                    grpPage.DrawString(objShown.Rows.Columns(intCol).ColumnName, fntHead, Brushes.Black, New RectangleF(rcCell.X + 3, rcCell.Y + 5, rcCell.Width - 4, rcCell.Height - 5), sfCell)
                    sngX += rcCell.Width
                Next
                sngY += sngLine
                Do While intNextRow < objShown.Rows.Rows.Count AndAlso sngY + sngLine <= rcPage.Bottom
                    sngX = rcPage.Left + objShown.TableLeft * 100
                    For intCol As Integer = 0 To objShown.Rows.Columns.Count - 1
                        Dim rcCell As New RectangleF(sngX, sngY, objShown.ColumnWidths(intCol) * 100, sngLine)
                        grpPage.DrawRectangle(Pens.Black, rcCell.X, rcCell.Y, rcCell.Width, rcCell.Height)
                        grpPage.DrawString(Convert.ToString(objShown.Rows.Rows(intNextRow)(intCol)), fntRow, Brushes.Black, New RectangleF(rcCell.X + 3, rcCell.Y + 5, rcCell.Width - 4, rcCell.Height - 5), sfCell)
                        sngX += rcCell.Width
                    Next
                    sngY += sngLine
                    intNextRow += 1
                Loop
                e.HasMorePages = intNextRow < objShown.Rows.Rows.Count
                If e.HasMorePages Then Exit Sub
            End If
            For Each objBox As ReportBox In objShown.Boxes.Where(Function(b) b.AfterTable)
                DrawBox(grpPage, objBox, rcPage.Left, sngY - objShown.TableBottom * 100)
            Next
        End Sub

        Private Sub DrawBox(ByVal grpPage As Graphics, ByVal objBox As ReportBox, ByVal sngLeft As Single, ByVal sngTop As Single)
            Using fntBox As New Font("Arial", objBox.FontSize, If(objBox.Bold, FontStyle.Bold, FontStyle.Regular))
                grpPage.DrawString(objBox.Text, fntBox, Brushes.Black, New RectangleF(sngLeft + objBox.Left * 100, sngTop + objBox.Top * 100, objBox.Width * 100, objBox.Height * 100))
            End Using
        End Sub
    End Class

    Public Class LocalReport
        Private ReadOnly colDataSources As New Collection(Of ReportDataSource)
        Private ReadOnly dicParameters As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

        Public Property ReportPath As String

        Public ReadOnly Property DataSources As Collection(Of ReportDataSource)
            Get
                Return colDataSources
            End Get
        End Property

        Public Sub SetParameters(ByVal parameters As IEnumerable(Of ReportParameter))
            For Each objParameter As ReportParameter In parameters
                dicParameters(objParameter.Name) = objParameter.Value
            Next
        End Sub

        ''' <summary>
        ''' The names of the report file's data sets, which the data sources handed to it must bear.
        ''' </summary>
        Public Function GetDataSourceNames() As IList(Of String)
            Return Elements(LoadReport(), "DataSet").Select(Function(x) x.Attribute("Name").Value).ToList()
        End Function

        Private Function LoadReport() As XElement
            ' The program names its report files with backslashes.
            Return XDocument.Load(ReportPath.Replace("\"c, IO.Path.DirectorySeparatorChar)).Root
        End Function

        Private Shared Function Elements(ByVal xParent As XElement, ByVal strName As String) As IEnumerable(Of XElement)
            Return xParent.Descendants().Where(Function(x) x.Name.LocalName = strName)
        End Function

        Private Shared Function Child(ByVal xParent As XElement, ByVal strName As String) As XElement
            Return xParent.Elements().FirstOrDefault(Function(x) x.Name.LocalName = strName)
        End Function

        Private Shared Function Inches(ByVal xParent As XElement, ByVal strName As String) As Single
            Dim xSize As XElement = Child(xParent, strName)
            If xSize Is Nothing Then Return 0
            Dim strSize As String = xSize.Value.Trim()
            Dim sngValue As Single = Single.Parse(Regex.Replace(strSize, "[a-z]+$", ""), CultureInfo.InvariantCulture)
            If strSize.EndsWith("cm") Then Return sngValue / 2.54F
            If strSize.EndsWith("mm") Then Return sngValue / 25.4F
            If strSize.EndsWith("pt") Then Return sngValue / 72
            Return sngValue
        End Function

        ''' <summary>
        ''' The report laid out: its text boxes with their text and place, and its table's rows as text.
        ''' </summary>
        Friend Function Render() As ReportPage
            Dim xReport As XElement = LoadReport()
            Dim objPage As New ReportPage
            Dim xPage As XElement = Elements(xReport, "Page").FirstOrDefault()
            objPage.Landscape = xPage IsNot Nothing AndAlso Inches(xPage, "PageWidth") > Inches(xPage, "PageHeight")
            ' Field name -> column of the data, for each data set of the file.
            Dim dicFields As New Dictionary(Of String, Dictionary(Of String, String))
            For Each xDataSet As XElement In Elements(xReport, "DataSet")
                dicFields(xDataSet.Attribute("Name").Value) = Elements(xDataSet, "Field").ToDictionary(Function(x) x.Attribute("Name").Value, Function(x) Child(x, "DataField").Value)
            Next
            Dim xTable As XElement = Elements(xReport, "Tablix").Concat(Elements(xReport, "Table")).FirstOrDefault()
            Dim strTableSet As String = If(xTable Is Nothing, dicFields.Keys.FirstOrDefault(), Child(xTable, "DataSetName").Value)
            Dim dtData As DataTable = Nothing
            If strTableSet IsNot Nothing Then
                Dim objSource As ReportDataSource = colDataSources.FirstOrDefault(Function(s) s.Name = strTableSet)
                If objSource Is Nothing Then Throw New InvalidOperationException("A data source instance has not been supplied for the data source '" & strTableSet & "'.")
                dtData = objSource.Value
            End If
            Dim rowFirst As DataRow = If(dtData IsNot Nothing AndAlso dtData.Rows.Count > 0, dtData.Rows(0), Nothing)

            If xTable IsNot Nothing Then
                objPage.TableTop = Inches(xTable, "Top")
                objPage.TableLeft = Inches(xTable, "Left")
                objPage.TableBottom = objPage.TableTop + Inches(xTable, "Height")
                objPage.ColumnWidths = Elements(xTable, "TablixColumn").Concat(Elements(xTable, "TableColumn")).Select(Function(x) Inches(x, "Width")).ToList()
                ' The first row holds the headings, the second the fields of each data row.
                Dim lstRows As List(Of XElement) = Elements(xTable, "TablixRow").Concat(Elements(xTable, "TableRow")).ToList()
                Dim lstHeadings As List(Of XElement) = Elements(lstRows(0), "Textbox").ToList()
                Dim lstCells As List(Of XElement) = Elements(lstRows(lstRows.Count - 1), "Textbox").ToList()
                objPage.Rows = New DataTable(strTableSet)
                For Each xHeading As XElement In lstHeadings
                    objPage.Rows.Columns.Add(Evaluate(xHeading, Nothing, dicFields(strTableSet)))
                Next
                For Each rowData As DataRow In dtData.Rows
                    objPage.Rows.Rows.Add(lstCells.Select(Function(x) CObj(Evaluate(x, rowData, dicFields(strTableSet)))).ToArray())
                Next
            End If

            For Each xBox As XElement In Child(Elements(xReport, "Body").First(), "ReportItems").Elements().Where(Function(x) x.Name.LocalName = "Textbox")
                Dim objBox As New ReportBox
                objBox.Top = Inches(xBox, "Top")
                objBox.Left = Inches(xBox, "Left")
                objBox.Width = Inches(xBox, "Width")
                objBox.Height = Inches(xBox, "Height")
                objBox.AfterTable = xTable IsNot Nothing AndAlso objBox.Top >= objPage.TableBottom
                objBox.Text = Evaluate(xBox, rowFirst, If(strTableSet Is Nothing, Nothing, dicFields(strTableSet)))
                objBox.Bold = Elements(xBox, "FontWeight").Any(Function(x) x.Value = "Bold")
                Dim xFontSize As XElement = Elements(xBox, "FontSize").FirstOrDefault()
                If xFontSize IsNot Nothing Then objBox.FontSize = Inches(xFontSize.Parent, "FontSize") * 72
                objPage.Boxes.Add(objBox)
            Next
            objPage.Title = If(objPage.Boxes.Count > 0, objPage.Boxes(0).Text, IO.Path.GetFileNameWithoutExtension(ReportPath))
            Return objPage
        End Function

        ''' <summary>
        ''' The text of a text box: its literal value, or =Parameters!Name.Value, or =Fields!Name.Value
        ''' (also inside First(...)) of rowData, in the box's Format. Any other expression reads #Error.
        ''' </summary>
        Private Function Evaluate(ByVal xBox As XElement, ByVal rowData As DataRow, ByVal dicSetFields As Dictionary(Of String, String)) As String
            Dim strText As String = String.Concat(Elements(xBox, "Value").Select(Function(x) x.Value))
            If Not strText.StartsWith("=") Then Return strText
            Dim mtcParameter As Match = Regex.Match(strText, "^=\s*Parameters!(\w+)\.Value\s*$")
            If mtcParameter.Success Then Return If(dicParameters.ContainsKey(mtcParameter.Groups(1).Value), dicParameters(mtcParameter.Groups(1).Value), "")
            Dim mtcField As Match = Regex.Match(strText, "^=\s*(First\()?\s*Fields!(\w+)\.Value\s*\)?\s*$")
            If Not mtcField.Success OrElse dicSetFields Is Nothing OrElse Not dicSetFields.ContainsKey(mtcField.Groups(2).Value) Then Return "#Error"
            If rowData Is Nothing OrElse Not rowData.Table.Columns.Contains(dicSetFields(mtcField.Groups(2).Value)) Then Return ""
            Dim objValue As Object = rowData(dicSetFields(mtcField.Groups(2).Value))
            Dim xFormat As XElement = Elements(xBox, "Format").FirstOrDefault()
            If xFormat IsNot Nothing AndAlso TypeOf objValue Is IFormattable Then Return CType(objValue, IFormattable).ToString(xFormat.Value, CultureInfo.CurrentCulture)
            Return Convert.ToString(objValue)
        End Function
    End Class

    ''' <summary>
    ''' A report laid out for the viewer; sizes in inches from the top left corner of the body.
    ''' </summary>
    Friend Class ReportPage
        Friend Title As String = ""
        Friend Landscape As Boolean
        Friend Boxes As New List(Of ReportBox)
        Friend Rows As DataTable
        Friend ColumnWidths As List(Of Single)
        Friend TableTop, TableLeft, TableBottom As Single
    End Class

    Friend Class ReportBox
        Friend Text As String
        Friend Top, Left, Width, Height As Single
        Friend Bold As Boolean
        Friend FontSize As Single = 10
        Friend AfterTable As Boolean
    End Class

    Public Class ReportDataSource
        Public ReadOnly Property Name As String
        Public ReadOnly Property Value As DataTable

        Public Sub New(ByVal name As String, ByVal dataSourceValue As DataTable)
            Me.Name = name
            Me.Value = dataSourceValue
        End Sub
    End Class

    Public Class ReportParameter
        Public ReadOnly Property Name As String
        Public ReadOnly Property Value As String

        Public Sub New(ByVal name As String, ByVal value As String)
            Me.Name = name
            Me.Value = value
        End Sub
    End Class

End Namespace
