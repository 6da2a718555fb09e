''' <summary>
''' Maximized form whose docked viewer fills the window; three adapters share one connection to load
''' the report data sets.
''' </summary>
Public Class Frm_ReportViewer
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    Private Sub Frm_ReportViewer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub

End Class
