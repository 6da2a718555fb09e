' Stand-in for Microsoft ReportViewer for WinForms (Microsoft.Reporting.WinForms), the renderer of
' local .rdlc reports. Plain: the viewer shows the rows of the report's first data source in a grid.
Imports System.Collections.Generic
Imports System.Collections.ObjectModel
Imports System.Data
Imports System.Windows.Forms

Namespace Microsoft.Reporting.WinForms

    Public Class ReportViewer
        Inherits UserControl

        Private ReadOnly grdReport As New DataGridView
        Private objLocalReport As New LocalReport

        Public Sub New()
            grdReport.Dock = DockStyle.Fill
            grdReport.ReadOnly = True
            grdReport.AllowUserToAddRows = False
            grdReport.AllowUserToDeleteRows = False
            Controls.Add(grdReport)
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
            grdReport.DataSource = Nothing
        End Sub

        ''' <summary>
        ''' Shows the rows of the first data source, or nothing when there is none.
        ''' </summary>
        Public Sub RefreshReport()
            If objLocalReport.DataSources.Count > 0 Then
                grdReport.DataSource = objLocalReport.DataSources(0).Value
            Else
                grdReport.DataSource = Nothing
            End If
        End Sub
    End Class

    Public Class LocalReport
        Private ReadOnly colDataSources As New Collection(Of ReportDataSource)
        Private ReadOnly lstParameters As New List(Of ReportParameter)

        Public Property ReportPath As String

        Public ReadOnly Property DataSources As Collection(Of ReportDataSource)
            Get
                Return colDataSources
            End Get
        End Property

        Public Sub SetParameters(ByVal parameters As IEnumerable(Of ReportParameter))
            lstParameters.AddRange(parameters)
        End Sub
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
