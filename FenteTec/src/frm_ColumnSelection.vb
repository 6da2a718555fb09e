Imports System.Drawing.Printing
Imports System.Drawing.Drawing2D
Imports Microsoft.Reporting.WinForms
''' <summary>
''' Lets the user choose which columns of the visitor history grid are visible, and reads and writes
''' that grid's columns directly.
''' </summary>
Public Class frm_ColumnSelection

    'Variables declaration--------------------------------------------------------
    Dim frm As Form
    ''' <summary>
    ''' Set in Load to the open form named frm_VisitorHistory. That form must be open before this
    ''' dialog loads, because every handler below reads its dtgVisitorHistory.
    ''' </summary>
    Dim frmActive As frm_VisitorHistory
    ''' <summary>
    ''' One loop counter shared by the Load, select-all and OK loops.
    ''' </summary>
    Dim intCount As Integer = 0
    Dim intTotalCol As Integer = 0
    Dim dblWidth As Double = 0.0
    Dim printDoc As New PrintDocument

    ''' <summary>
    ''' Offset from the form's top-left corner to the cursor, taken at mouse-down and kept while
    ''' dragging.
    ''' </summary>
    Private FormPosition As Point
    Private Sub frm_ColumnSelection_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Checking which form is active
        For Each frm In CALVAVEXLib.Forms
            ' If more than one open form has this name, the last one found wins.
            If (frm.Name = "frm_VisitorHistory") Then
                frmActive = frm
            End If
        Next

        'Adding Columns Name of Visitor History GridView
        dtgColSelection.Rows.Add(False, "Visit Date")
        ' Each row holds (checkbox, text). The text also serves as the key into
        ' dtgVisitorHistory.Columns, so it must match a column name in that grid.
        dtgColSelection.Rows.Add(False, "Visitor Name")
        dtgColSelection.Rows.Add(False, "Employee To Meet")
        dtgColSelection.Rows.Add(False, "Department")
        dtgColSelection.Rows.Add(False, "Visitor Phone")
        dtgColSelection.Rows.Add(False, "Organization")
        dtgColSelection.Rows.Add(False, "Visitor Type")
        dtgColSelection.Rows.Add(False, "Visit Type")
        dtgColSelection.Rows.Add(False, "Purpose")
        dtgColSelection.Rows.Add(False, "Visit Time")
        dtgColSelection.Rows.Add(False, "In Time")
        dtgColSelection.Rows.Add(False, "Out Time")
        dtgColSelection.Rows.Add(False, "Visitor Status")

        'Checking Which columns are visible 
        'If visible then check the checkbox
        For intCount = 0 To dtgColSelection.Rows.Count - 1
            ' The Load handler has no Try, so a text that finds no column stops the load here.
            If frmActive.dtgVisitorHistory.Columns.Item(dtgColSelection.Item(1, intCount).Value).Visible = True Then
                dtgColSelection.Item(0, intCount).Value = True
            End If
        Next
    End Sub

    Private Sub chkSelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSelectAll.CheckedChanged
        'Check all checkbox
        For intCount = 0 To dtgColSelection.Rows.Count - 1
            ' Every row is overwritten, so unchecking Select All also clears the columns that were
            ' found visible at load.
            dtgColSelection.Item(0, intCount).Value = chkSelectAll.Checked
        Next
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        Try
            'If the form is "frm_VisitorHistory"
            For intCount = 0 To dtgColSelection.Rows.Count - 1
                ' A checked row shows its column and an unchecked row hides it, so every listed
                ' column is set on each OK.
                If dtgColSelection.Item(0, intCount).Value = True Then
                    frmActive.dtgVisitorHistory.Columns.Item(dtgColSelection.Item(1, intCount).Value).Visible = True
                Else
                    frmActive.dtgVisitorHistory.Columns.Item(dtgColSelection.Item(1, intCount).Value).visible = False
                End If
            Next
        Catch ex As Exception
            ' The dialog stays open after an error. Columns already processed keep their new
            ' visibility.
            MsgBox(ex.Message, MsgBoxStyle.Critical, strGlbApplicationName)
            Exit Sub
        End Try
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCanel.Click
        Me.Close()
    End Sub

    Private Sub frm_ColumnSelection_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Runs after any close, including the Me.Close() after OK.
        Me.Dispose()
    End Sub
    Private Sub PanelTitle_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PanelTitle.MouseDown, lblHeading.MouseDown
        If (e.Button = Windows.Forms.MouseButtons.Left) Then
            ' Example: the cursor is at (500,300) and the form at (400,250), so the offset is
            ' (100,50).
            FormPosition = MousePosition - Me.Location
        End If
    End Sub

    Private Sub PanelTitle_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PanelTitle.MouseMove, lblHeading.MouseMove
        If (e.Button = System.Windows.Forms.MouseButtons.Left) Then
            ' With that offset, a cursor at (520,310) moves the form to (420,260).
            Me.Location = MousePosition - FormPosition
        End If
    End Sub

    Private Sub cmdOk_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
End Class
