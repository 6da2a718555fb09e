Option Compare Text
Imports System.ComponentModel
Imports System.Runtime.InteropServices.Marshal
Imports System.Runtime.InteropServices.Expando
''' <summary>
''' Loads the visitor history grid from a query built with the filter criteria stored for this
''' screen, then reports its row count through SetTotalrecord, passing True when the grid is filled
''' or the form is activated and False when it closes. On load the form adds itself to the shared
''' Forms collection, and on closing it removes itself. The grid's context menu opens the filter and
''' column dialogs, deletes this user's stored filter for the screen and reloads, switches the
''' column sizing mode, opens print parameters and exports to Excel. A right-click chooses the row
''' that Print acts on.
''' </summary>
Public Class frm_VisitorHistory

    Private clsProcObj As New clsProcedures
    Private clsFuncObj As New clsFunctions
    Private Sub frm_VisitorHistory_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Runs each time the form becomes active, so the reported count matches this grid's
        ' current row count.
        SetTotalrecord(True, dtgVisitorHistory.RowCount)
    End Sub

    Private Sub frm_VisitorHistory_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FillVisitorsGrid()
        Forms.Add(Me)
        dtgVisitorHistory.Focus()
    End Sub

    Private Sub frm_VisitorHistory_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' KeyPreview is set on the form, so Enter is caught here before any control sees it and is
        ' sent on as Tab.
        If e.KeyCode = Keys.Enter Then SendKeys.Send("{TAB}")
    End Sub

    Private Sub frm_VisitorHistory_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        blnCntxtMenuCall = False
        Forms.Remove(Me)
    End Sub

    Private Sub FillVisitorsGrid()
        ' The same criteria that the Filter dialog stores are read back on every fill, so any
        ' reload applies the current filter.
        Dim StrQuery As String = clsFuncObj.GetSQLQuery("VISITOR HISTORY", clsFuncObj.GetFilterCriteria("VISITOR HISTORY"))
        Dim i As Integer
        clsProcObj.FillGrid(dtgVisitorHistory, StrQuery)
        ' Date-typed columns display like 05-Mar-2024.
        For i = 0 To dtgVisitorHistory.ColumnCount - 1
            If dtgVisitorHistory.Columns(i).ValueType Is GetType(DateTime) Then
                dtgVisitorHistory.Columns(i).DefaultCellStyle.Format = "dd-MMM-yyyy"
            End If
        Next
        ' Column 0 is shown and labeled ID only when rows came back, and an empty grid is left as
        ' filled.
        If dtgVisitorHistory.Rows.Count > 0 Then
            dtgVisitorHistory.Columns(0).Visible = True
            dtgVisitorHistory.Columns(0).HeaderText = "ID"
        End If
        SetTotalrecord(True, dtgVisitorHistory.RowCount)
    End Sub

    Private Sub mnuFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFilter.Click
        frm_Filter.frmActive = Me
        frm_Filter.strActiveFormCaption = Me.Text
        frm_Filter.StartPosition = FormStartPosition.CenterScreen
        frm_Filter.ShowDialog()
        ' After the dialog closes, the grid is reloaded here only when no criteria are stored
        ' under this caption.
        If clsFuncObj.GetFilterCriteria(Me.Text) = "" Then FillVisitorsGrid()
        If dtgVisitorHistory.Rows.Count > 0 Then
            dtgVisitorHistory.Columns(0).Visible = True
            dtgVisitorHistory.Columns(0).HeaderText = "ID"
        End If
    End Sub

    Private Sub mnuClearFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuClearFilter.Click
        ' Both sides are upper-cased, so stored captions match in any case before the unfiltered
        ' reload.
        clsProcObj.ExecuteSQL("Delete from tbl_Filter " & _
                                " where userid = " & myUserId & _
                                " and upper(Formcaption) = '" & UCase(Me.Text) & "'")
        FillVisitorsGrid()
    End Sub

    Private Sub mnuPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPrint.Click
        Dim frmPrintParams As New frm_PrintParameter
        frmPrintParams.StartPosition = FormStartPosition.CenterScreen
        frmPrintParams.ShowDialog()
    End Sub

    Private Sub mnuColumnSelection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuColumnSelection.Click
        frm_ColumnSelection.StartPosition = FormStartPosition.CenterScreen
        frm_ColumnSelection.ShowDialog()
    End Sub

    Private Sub mnuAutoSizeColumns_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAutoSizeColumns.Click
        ' CheckOnClick has already flipped Checked before this runs, so Checked chooses Fill
        ' (stretch to width) and unchecked chooses AllCells (size to content).
        If mnuAutoSizeColumns.Checked Then
            dtgVisitorHistory.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        Else
            dtgVisitorHistory.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
        End If
    End Sub

    Private Sub dtgVisitorHistory_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dtgVisitorHistory.MouseDown
        ' With no rows, Print stays disabled for any click.
        If dtgVisitorHistory.Rows.Count <= 0 Then
            mnuPrint.Enabled = False : Exit Sub
        End If
        Dim ht As DataGridView.HitTestInfo
        Dim i As Integer = 0
        ht = Me.dtgVisitorHistory.HitTest(e.X, e.Y)
        i = ht.RowIndex
        ' A right-click on a row moves the current cell to column 1 of that row so Print acts on
        ' it, while a click on the header or empty space (RowIndex -1 or beyond) disables Print.
        If e.Button = MouseButtons.Right Then
            If i >= 0 And i < dtgVisitorHistory.Rows.Count Then
                dtgVisitorHistory.CurrentCell = dtgVisitorHistory.Item(1, i)
                mnuPrint.Enabled = True
            Else
                mnuPrint.Enabled = False
            End If

        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub ExportToExcelToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportToExcelToolStripMenuItem.Click
        ControlClass.ExportToExcel(dtgVisitorHistory, Me)
    End Sub

    Private Sub frm_VisitorHistory_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Passing False marks the count as coming from a closing form.
        SetTotalrecord(False, dtgVisitorHistory.RowCount)
    End Sub
End Class
