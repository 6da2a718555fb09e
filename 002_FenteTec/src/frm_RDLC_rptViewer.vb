Public Class frm_RDLC_rptViewer
    Inherits Form
    Public Sub New(ByVal strTitle As String, ByVal dsReport As DataSet, ByVal strDataSourceName As String, ByVal strReportPath As String, ByVal strParam1 As String, ByVal strParam2 As String)
    End Sub
End Class
