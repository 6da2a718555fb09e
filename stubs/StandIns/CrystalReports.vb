' Stand-in for Crystal Reports (CrystalDecisions.*), a Windows-only report renderer: the report base
' classes, the WinForms viewer and the namespaces FenteTec imports. Plain: a report is a title and its
' columns over the table handed to SetDataSource; the viewer shows those rows in a grid under the
' title, and its Print button prints them, page after page, on the default printer (the PDF printer of
' CUPS here).
Imports System.Data
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Windows.Forms

Namespace CrystalDecisions.ReportSource

    ''' <summary>
    ''' What a viewer can show: the title and the rows of a report.
    ''' </summary>
    Public Interface IReportSource
        ReadOnly Property ReportTitle As String
        ReadOnly Property ReportData As DataTable
    End Interface

End Namespace

Namespace CrystalDecisions.Shared

    Public NotInheritable Class ReportRows

        Private Sub New()
        End Sub

        ''' <summary>
        ''' The rows of a report, or of a DataTable or a DataSet's first table given as the source.
        ''' </summary>
        Public Shared Function FromSource(ByVal source As Object) As DataTable
            If TypeOf source Is CrystalDecisions.ReportSource.IReportSource Then
                Return CType(source, CrystalDecisions.ReportSource.IReportSource).ReportData
            ElseIf TypeOf source Is DataTable Then
                Return CType(source, DataTable)
            ElseIf TypeOf source Is DataSet AndAlso CType(source, DataSet).Tables.Count > 0 Then
                Return CType(source, DataSet).Tables(0)
            End If
            Return Nothing
        End Function
    End Class

End Namespace

Namespace CrystalDecisions.CrystalReports.Engine

    Public Class ReportDocument
        Implements CrystalDecisions.ReportSource.IReportSource

        Private dtData As DataTable
        Private ReadOnly dtSchema As DataTable
        Private ReadOnly strTitle As String
        ''' <summary>Field shown, heading, and the field that must read True for it to show ("" = always).</summary>
        Private ReadOnly lstColumns As New List(Of String())
        Private strSort As String = ""

        ''' <summary>
        ''' A report titled strTitle whose fields are the columns of dtSchema, the table of the typed
        ''' DataSet it was designed over.
        ''' </summary>
        Protected Sub New(ByVal dtSchema As DataTable, ByVal strTitle As String)
            Me.dtSchema = dtSchema
            Me.strTitle = strTitle
        End Sub

        ''' <summary>
        ''' Lays out the next column: the field strField under strHeading. With strShowWhen, the column
        ''' is shown only when that field of the data reads True.
        ''' </summary>
        Protected Sub AddColumn(ByVal strField As String, ByVal strHeading As String, Optional ByVal strShowWhen As String = "")
            If Not dtSchema.Columns.Contains(strField) Then Throw New ArgumentException("The report has no field " & strField)
            lstColumns.Add(New String() {strField, strHeading, strShowWhen})
        End Sub

        ''' <summary>
        ''' Orders the rows by these fields, as the report's groups do.
        ''' </summary>
        Protected Sub SortBy(ByVal ParamArray strFields() As String)
            strSort = "[" & String.Join("], [", strFields) & "]"
        End Sub

        Public Sub SetDataSource(ByVal dataTable As DataTable)
            dtData = dataTable
        End Sub

        Public ReadOnly Property ReportTitle As String Implements CrystalDecisions.ReportSource.IReportSource.ReportTitle
            Get
                Return strTitle
            End Get
        End Property

        ''' <summary>
        ''' The rows as the report shows them: one text column a report column, under its heading. A
        ''' field the data lacks shows blank; a date field shows its date.
        ''' </summary>
        Public ReadOnly Property ReportData As DataTable Implements CrystalDecisions.ReportSource.IReportSource.ReportData
            Get
                If dtData Is Nothing Then Return Nothing
                Dim dtShown As New DataTable(strTitle)
                Dim lstFields As New List(Of String)
                For Each strColumn As String() In lstColumns
                    If strColumn(2) = "" OrElse (dtData.Rows.Count > 0 AndAlso dtData.Columns.Contains(strColumn(2)) AndAlso dtData.Rows(0)(strColumn(2)).ToString() = Boolean.TrueString) Then
                        dtShown.Columns.Add(strColumn(1))
                        lstFields.Add(strColumn(0))
                    End If
                Next
                For Each rowData As DataRow In If(strSort = "", dtData.Select(), dtData.Select("", strSort))
                    Dim rowShown As DataRow = dtShown.NewRow()
                    For intCol As Integer = 0 To lstFields.Count - 1
                        If dtData.Columns.Contains(lstFields(intCol)) Then
                            Dim objValue As Object = rowData(lstFields(intCol))
                            If TypeOf objValue Is Date AndAlso dtSchema.Columns(lstFields(intCol)).DataType Is GetType(Date) Then
                                rowShown(intCol) = CDate(objValue).ToString("dd-MMM-yyyy")
                            Else
                                rowShown(intCol) = objValue.ToString()
                            End If
                        End If
                    Next
                    dtShown.Rows.Add(rowShown)
                Next
                Return dtShown
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Base class of the report classes made from .rpt files.
    ''' </summary>
    Public Class ReportClass
        Inherits ReportDocument

        Protected Sub New(ByVal dtSchema As DataTable, ByVal strTitle As String)
            MyBase.New(dtSchema, strTitle)
        End Sub
    End Class

End Namespace

Namespace CrystalDecisions.Windows.Forms

    Public Class CrystalReportViewer
        Inherits UserControl

        Private ReadOnly tsReport As New ToolStrip
        Private WithEvents btnPrint As New ToolStripButton("Print")
        Private ReadOnly lblTitle As New Label
        Private ReadOnly grdReport As New DataGridView
        Private objReportSource As Object
        Private WithEvents docReport As PrintDocument
        Private intNextRow As Integer

        Public Property ActiveViewIndex As Integer
        Public Property SelectionFormula As String = ""
        Public Property ViewTimeSelectionFormula As String = ""
        Public Property DisplayGroupTree As Boolean = True

        Public Sub New()
            grdReport.Dock = DockStyle.Fill
            grdReport.ReadOnly = True
            grdReport.AllowUserToAddRows = False
            grdReport.AllowUserToDeleteRows = False
            grdReport.RowHeadersVisible = False
            grdReport.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
            lblTitle.Dock = DockStyle.Top
            lblTitle.Height = 32
            lblTitle.Font = New Font("Arial", 14, FontStyle.Bold)
            lblTitle.TextAlign = ContentAlignment.MiddleCenter
            tsReport.Items.Add(btnPrint)
            Controls.Add(grdReport)
            Controls.Add(lblTitle)
            Controls.Add(tsReport)
        End Sub

        ''' <summary>
        ''' Setting a report shows its title and rows.
        ''' </summary>
        Public Property ReportSource As Object
            Get
                Return objReportSource
            End Get
            Set(ByVal value As Object)
                objReportSource = value
                lblTitle.Text = If(TypeOf value Is CrystalDecisions.ReportSource.IReportSource, CType(value, CrystalDecisions.ReportSource.IReportSource).ReportTitle, "")
                grdReport.DataSource = CrystalDecisions.Shared.ReportRows.FromSource(value)
            End Set
        End Property

        ''' <summary>
        ''' Prints the title and the rows shown on the default printer.
        ''' </summary>
        Public Sub PrintReport()
            docReport = New PrintDocument
            docReport.DocumentName = If(lblTitle.Text = "", "Report", lblTitle.Text)
            docReport.DefaultPageSettings.Landscape = grdReport.Columns.Count > 6
            intNextRow = 0
            docReport.Print()
        End Sub

        Private Sub btnPrint_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPrint.Click
            Try
                PrintReport()
            Catch ex As Exception
                MessageBox.Show(ex.Message, docReport.DocumentName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Sub

        ''' <summary>
        ''' One page: the title, the headings and as many rows as fit; columns share the page width in
        ''' proportion to their widths on screen. Text is drawn at points and cut to its column, and the
        ''' page is laid out in points (Mono's printing draws no text laid out in a rectangle, and places
        ''' text in points whatever the page unit).
        ''' </summary>
        Private Sub docReport_PrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs) Handles docReport.PrintPage
            e.Graphics.PageUnit = GraphicsUnit.Point
            Dim rcPage As New RectangleF(e.MarginBounds.X * 0.72F, e.MarginBounds.Y * 0.72F, e.MarginBounds.Width * 0.72F, e.MarginBounds.Height * 0.72F)
            Dim fntTitle As New Font("Arial", 14, FontStyle.Bold)
            Dim fntHead As New Font("Arial", 8, FontStyle.Bold)
            Dim fntRow As New Font("Arial", 8)
            Dim sngY As Single = rcPage.Top
            e.Graphics.DrawString(docReport.DocumentName, fntTitle, Brushes.Black, rcPage.Left + (rcPage.Width - e.Graphics.MeasureString(docReport.DocumentName, fntTitle).Width) / 2, sngY)
            sngY += fntTitle.GetHeight(e.Graphics) * 2

            Dim intTotal As Integer = 0
            For Each colShown As DataGridViewColumn In grdReport.Columns
                intTotal += colShown.Width
            Next
            Dim sngLine As Single = fntHead.GetHeight(e.Graphics) + 4
            Dim intRow As Integer = -1
            Do
                Dim sngX As Single = rcPage.Left
                For Each colShown As DataGridViewColumn In grdReport.Columns
                    Dim sngWidth As Single = rcPage.Width * colShown.Width / Math.Max(intTotal, 1)
                    Dim strText As String = If(intRow < 0, colShown.HeaderText, Convert.ToString(grdReport.Rows(intRow).Cells(colShown.Index).Value))
                    Do While strText <> "" AndAlso e.Graphics.MeasureString(strText, fntHead).Width > sngWidth - 4
                        strText = strText.Substring(0, strText.Length - 1)
                    Loop
                    e.Graphics.DrawString(strText, If(intRow < 0, fntHead, fntRow), Brushes.Black, sngX, sngY + 2)
                    sngX += sngWidth
                Next
                sngY += sngLine
                If intRow < 0 Then
                    e.Graphics.DrawLine(Pens.Black, rcPage.Left, sngY, rcPage.Right, sngY)
                    intRow = intNextRow
                Else
                    intRow += 1
                End If
            Loop While intRow < grdReport.Rows.Count AndAlso sngY + sngLine <= rcPage.Bottom
            intNextRow = intRow
            e.HasMorePages = intNextRow < grdReport.Rows.Count
        End Sub
    End Class

End Namespace
