Imports System.Drawing.Printing

''' <summary>
''' Prints the rows of a DataGridView page by page (frm_PrintParameter).
''' </summary>
Public Class clsDataGridPrinter
    Public PageNumber As Integer
    Public RowCount As Integer

    Public Sub New(ByVal dgvGrid As DataGridView, ByVal PrintDoc As PrintDocument, ByVal intRowsPerPage As Integer)
    End Sub

    ''' <summary>
    ''' Draws one page; returns True while more pages remain.
    ''' </summary>
    Public Function DrawDataGrid(ByVal g As Graphics) As Boolean
        Return False
    End Function
End Class
