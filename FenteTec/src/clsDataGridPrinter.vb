Imports System.Drawing.Printing

''' <summary>
''' Prints the visible columns and rows of a DataGridView page by page (frm_PrintParameter). Each
''' page gets the column headings below the caller's header band, as many rows as fit above the
''' bottom margin and the page number at its foot. RowCount is the next row to print and
''' PageNumber the page being drawn; the caller sets both before the first page.
''' </summary>
Public Class clsDataGridPrinter
    Public PageNumber As Integer
    Public RowCount As Integer

    Dim dgvPrint As DataGridView
    Dim PrintDocument As PrintDocument
    ''' <summary>
    ''' Height kept free above the grid for the caller's header, in hundredths of an inch.
    ''' </summary>
    Dim intHeaderHeight As Integer
    Dim fntRow As New Font("Arial", 8, FontStyle.Regular)
    Dim fntHeading As New Font("Arial", 8, FontStyle.Bold)

    Public Sub New(ByVal dgvGrid As DataGridView, ByVal PrintDoc As PrintDocument, ByVal intHeaderHeight As Integer)
        dgvPrint = dgvGrid
        PrintDocument = PrintDoc
        Me.intHeaderHeight = intHeaderHeight
    End Sub

    ''' <summary>
    ''' Draws one page; returns True while more pages remain.
    ''' </summary>
    Public Function DrawDataGrid(ByVal g As Graphics) As Boolean
        Dim colPrint As New List(Of DataGridViewColumn)
        Dim col As DataGridViewColumn
        Dim sngWidths() As Single
        Dim sngTotal As Single = 0
        Dim sngX, sngY, sngRowHeight As Single
        Dim i As Integer
        Dim unitCaller As GraphicsUnit = g.PageUnit

        ' Columns in the order they are shown; hidden ones are left out.
        For Each col In dgvPrint.Columns
            If col.Visible Then
                colPrint.Add(col)
                sngTotal = sngTotal + col.Width
            End If
        Next
        colPrint.Sort(Function(x, y) x.DisplayIndex.CompareTo(y.DisplayIndex))

        ' The grid is drawn in points, the unit in which Mono's printer graphics place text whatever
        ' the page unit, so lines and text meet. Page settings are in hundredths of an inch (x 0.72).
        g.PageUnit = GraphicsUnit.Point
        With PrintDocument.DefaultPageSettings
            Dim rctPage As New RectangleF(.Margins.Left * 0.72F, (.Margins.Top + intHeaderHeight) * 0.72F, _
                                          (.Bounds.Width - .Margins.Left - .Margins.Right) * 0.72F, _
                                          (.Bounds.Height - .Margins.Top - .Margins.Bottom - intHeaderHeight) * 0.72F)
            ' A grid wider than the page is narrowed in proportion; a narrower one keeps its widths.
            ReDim sngWidths(colPrint.Count - 1)
            For i = 0 To colPrint.Count - 1
                sngWidths(i) = colPrint(i).Width * If(sngTotal * 0.72F > rctPage.Width, rctPage.Width / sngTotal, 0.72F)
            Next
            sngRowHeight = fntRow.GetHeight(g) + 4

            ' Column headings on every page.
            sngX = rctPage.Left : sngY = rctPage.Top
            For i = 0 To colPrint.Count - 1
                g.FillRectangle(Brushes.LightGray, sngX, sngY, sngWidths(i), sngRowHeight)
                g.DrawRectangle(Pens.Black, sngX, sngY, sngWidths(i), sngRowHeight)
                DrawCellText(g, colPrint(i).HeaderText, fntHeading, sngX, sngY, sngWidths(i))
                sngX = sngX + sngWidths(i)
            Next
            sngY = sngY + sngRowHeight

            ' Rows until the bottom margin; at least one row goes on each page, so printing always
            ' moves on.
            Do While RowCount < dgvPrint.Rows.Count
                If dgvPrint.Rows(RowCount).Visible And Not dgvPrint.Rows(RowCount).IsNewRow Then
                    If sngY + sngRowHeight > rctPage.Bottom And sngY > rctPage.Top + sngRowHeight Then Exit Do
                    sngX = rctPage.Left
                    For i = 0 To colPrint.Count - 1
                        g.DrawRectangle(Pens.Black, sngX, sngY, sngWidths(i), sngRowHeight)
                        DrawCellText(g, Convert.ToString(dgvPrint.Rows(RowCount).Cells(colPrint(i).Index).FormattedValue), fntRow, sngX, sngY, sngWidths(i))
                        sngX = sngX + sngWidths(i)
                    Next
                    sngY = sngY + sngRowHeight
                End If
                RowCount = RowCount + 1
            Loop

            g.DrawString("Page " & PageNumber, fntRow, Brushes.Black, rctPage.Left, rctPage.Bottom + 3)
        End With
        g.PageUnit = unitCaller
        Return RowCount < dgvPrint.Rows.Count
    End Function

    ''' <summary>
    ''' Writes the text at the left of its cell, cut to the cell's width. The text is shortened here
    ''' rather than clipped to a layout box, which Mono's printer graphics clip away whole.
    ''' </summary>
    Private Sub DrawCellText(ByVal g As Graphics, ByVal strText As String, ByVal fnt As Font, ByVal sngX As Single, ByVal sngY As Single, ByVal sngWidth As Single)
        Do While strText.Length > 0 AndAlso g.MeasureString(strText, fnt).Width > sngWidth - 2
            strText = strText.Substring(0, strText.Length - 1)
        Loop
        g.DrawString(strText, fnt, Brushes.Black, sngX + 1, sngY + 2)
    End Sub
End Class
