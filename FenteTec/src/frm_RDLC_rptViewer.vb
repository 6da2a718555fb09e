Imports Microsoft.Reporting.WinForms

''' <summary>
''' Shows one local rdlc report over the first table of a DataSet, in a dialog of its own. The
''' constructor keeps the title, the data, the data source name, the report file and the two header
''' texts; Load hands them to the report viewer, whose toolbar prints the report.
''' </summary>
Public Class frm_RDLC_rptViewer
    Dim strReportTitle As String
    Dim dsReportData As DataSet
    Dim strReportDataSource As String
    Dim strReportFile As String
    Dim strReportHeader As String
    Dim strReportParameter As String

    ''' <summary>
    ''' An empty data source name takes the name of the report file's own data set. The two texts,
    ''' when given, fill the report parameters repheader and rep1, as frm_materialRPT names them.
    ''' </summary>
    Public Sub New(ByVal strTitle As String, ByVal dsReport As DataSet, ByVal strDataSourceName As String, ByVal strReportPath As String, ByVal strParam1 As String, ByVal strParam2 As String)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        strReportTitle = strTitle
        dsReportData = dsReport
        strReportDataSource = strDataSourceName
        strReportFile = strReportPath
        strReportHeader = strParam1
        strReportParameter = strParam2

    End Sub

    Private Sub frm_RDLC_rptViewer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = strReportTitle
        lblHeading.Text = strReportTitle
        Try
            rptViewer.Reset()
            rptViewer.LocalReport.ReportPath = strReportFile
            If strReportDataSource = "" Then strReportDataSource = rptViewer.LocalReport.GetDataSourceNames()(0)
            rptViewer.LocalReport.DataSources.Add(New ReportDataSource(strReportDataSource, dsReportData.Tables(0)))
            Dim paramList As New List(Of ReportParameter)
            If strReportHeader <> "" Then paramList.Add(New ReportParameter("repheader", strReportHeader))
            If strReportParameter <> "" Then paramList.Add(New ReportParameter("rep1", strReportParameter))
            If paramList.Count > 0 Then rptViewer.LocalReport.SetParameters(paramList.ToArray)
            rptViewer.RefreshReport()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub frm_RDLC_rptViewer_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        DisposeWhenClosed(Me)
    End Sub
End Class
