Option Strict On
Option Explicit On
Imports System.Drawing.printing

''' <summary>
''' Dialog that builds a text header from the user's choices and prints the visitor history grid
''' beneath it on every page.
''' </summary>
Public Class frm_PrintParameter
    ''' <summary>
    ''' Built once in cmdPrint_Click and drawn unchanged by DrawHeaders on every page, so all pages
    ''' carry the same header.
    ''' </summary>
    Dim PrintHeaders As String
    ''' <summary>
    ''' Created anew for each print run; PrintDocument1_PrintPage advances its PageNumber after each
    ''' page.
    ''' </summary>
    Dim ObjdataGridPrinter As clsDataGridPrinter

    Private Sub frm_PrintParameter_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Condition and date are on by default; the text boxes stay disabled until their check
        ' boxes are ticked.
        chkDate.Checked = True
        chkPrintCondition.Checked = True
        txtHeader.Enabled = False
        txtRemark.Enabled = False
    End Sub

    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
        Dim strPrintString As String = Nothing
        Dim objfrm As Form
        Dim objRequest As frm_VisitorHistory = Nothing
        ' Scans all open forms by upper-cased name, so case does not matter; if several match, the
        ' last one found is used.
        For Each objfrm In SMGLib.Forms
            If UCase(objfrm.Name) = "FRM_VISITORHISTORY" Then
                objRequest = CType(objfrm, frm_VisitorHistory)
            End If
        Next
        ' With no visitor history form open, nothing is printed and the dialog stays open.
        If objRequest Is Nothing Then Exit Sub
        ' The title line needs chkPrintHeader ticked and a non-empty txtHeader.Text.
        If chkPrintHeader.Checked = True AndAlso txtHeader.Text <> "" Then
            strPrintString = "REPORT TITLE : " & txtHeader.Text & vbCrLf
        End If
        If chkPrintCondition.Checked = True Then
            If SMGLib.strFilterOn <> "" Then
                strPrintString = strPrintString & "CONDITION      : " & SMGLib.strFilterOn & vbCrLf
            End If
        End If
        If chkRemark.Checked = True AndAlso txtRemark.Text <> "" Then
            strPrintString = strPrintString & "REMARK         : " & txtRemark.Text & vbCrLf
        End If
        ' The date line ends without vbCrLf, so it is always the last header line, written as
        ' day-month-year with two-digit day and month.
        If chkDate.Checked = True Then
            strPrintString = strPrintString & "PRINT DATE     : " & Format(Now, "dd-MM-yyyy")
        End If
        PrintHeaders = strPrintString

        If PrintDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            PrintDocument1.PrinterSettings = PrintDialog1.PrinterSettings
            PrintDocument1.DefaultPageSettings = PrintDialog1.PrinterSettings.DefaultPageSettings
            ' Margins are in hundredths of an inch; DrawHeaders places the header at this top-left
            ' corner, so here at 20,20.
            PrintDocument1.DefaultPageSettings.Margins = New Printing.Margins(20, 20, 20, 20)
            ObjdataGridPrinter = New clsDataGridPrinter(objRequest.dtgVisitorHistory, PrintDocument1, 100)
            ' Resetting PageNumber and RowCount makes pagination start from the first row and page
            ' one.
            ObjdataGridPrinter.PageNumber = 1
            ObjdataGridPrinter.RowCount = 0
            ' Print raises PrintPage once per page before returning, so the form closes only after
            ' the whole job is sent.
            PrintDocument1.Print()
            Me.Close()
        End If
    End Sub

    Private Sub chkRemark_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkRemark.CheckedChanged
        If chkRemark.Checked = True Then
            txtRemark.Enabled = True
            txtRemark.Focus()
        Else
            txtRemark.Enabled = False
        End If
    End Sub

    Private Sub chkPrintHeader_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPrintHeader.CheckedChanged
        If chkPrintHeader.Checked = True Then
            txtHeader.Enabled = True
            txtHeader.Focus()
        Else
            txtHeader.Enabled = False
        End If
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCanel.Click
        Me.Dispose()
    End Sub

    Private Sub frm_PrintParameter_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' KeyPreview is on, so Enter is caught on any control and turned into a Tab to move focus.
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send("{TAB}")
        End If
    End Sub

    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim g As Graphics
        g = e.Graphics
        DrawHeaders(g)
        ' DrawDataGrid returns True while rows remain; that requests another page and advances the
        ' page number.
        If (ObjdataGridPrinter.DrawDataGrid(g) = True) Then
            e.HasMorePages = True
            ObjdataGridPrinter.PageNumber = ObjdataGridPrinter.PageNumber + 1
        End If
    End Sub

    Private Sub DrawHeaders(ByVal g As Graphics)
        Dim LeftMargin, TopMargin As Integer
        TopMargin = PrintDocument1.DefaultPageSettings.Margins.Top
        LeftMargin = PrintDocument1.DefaultPageSettings.Margins.Left
        ' The header is confined to a 100-unit-tall band as wide as the printable area.
        Using hdrFont As New Font("Arial", 10, FontStyle.Regular)
            g.DrawString(PrintHeaders, _
                        hdrFont, _
                        Brushes.Black, _
                        New RectangleF(LeftMargin, TopMargin, _
                        PrintDocument1.DefaultPageSettings.PrintableArea.Width, 100))
        End Using
    End Sub


    Private Sub frm_PrintParameter_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Closing by any route disposes the form, so a closed instance cannot be shown again.
        Me.Dispose()
    End Sub

    Private Sub Panel2_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel2.Paint

    End Sub
End Class
