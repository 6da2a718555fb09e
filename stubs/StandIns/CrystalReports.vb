' Stand-in for Crystal Reports (CrystalDecisions.*), a Windows-only report renderer: the report base
' classes, the WinForms viewer and the namespaces FenteTec imports. Plain: a report keeps the table
' handed to SetDataSource and the viewer shows that table's rows in a grid.
Imports System.Data
Imports System.Windows.Forms

Namespace CrystalDecisions.ReportSource

    ''' <summary>
    ''' What a viewer can show: the rows of a report.
    ''' </summary>
    Public Interface IReportSource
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

        Public Sub SetDataSource(ByVal dataTable As DataTable)
            dtData = dataTable
        End Sub

        Public ReadOnly Property ReportData As DataTable Implements CrystalDecisions.ReportSource.IReportSource.ReportData
            Get
                Return dtData
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Base class of the report classes made from .rpt files.
    ''' </summary>
    Public Class ReportClass
        Inherits ReportDocument
    End Class

End Namespace

Namespace CrystalDecisions.Windows.Forms

    Public Class CrystalReportViewer
        Inherits UserControl

        Private ReadOnly grdReport As New DataGridView
        Private objReportSource As Object

        Public Property ActiveViewIndex As Integer
        Public Property SelectionFormula As String = ""
        Public Property ViewTimeSelectionFormula As String = ""
        Public Property DisplayGroupTree As Boolean = True

        Public Sub New()
            grdReport.Dock = DockStyle.Fill
            grdReport.ReadOnly = True
            grdReport.AllowUserToAddRows = False
            grdReport.AllowUserToDeleteRows = False
            Controls.Add(grdReport)
        End Sub

        ''' <summary>
        ''' Setting a report shows its rows.
        ''' </summary>
        Public Property ReportSource As Object
            Get
                Return objReportSource
            End Get
            Set(ByVal value As Object)
                objReportSource = value
                grdReport.DataSource = CrystalDecisions.Shared.ReportRows.FromSource(value)
            End Set
        End Property
    End Class

End Namespace
