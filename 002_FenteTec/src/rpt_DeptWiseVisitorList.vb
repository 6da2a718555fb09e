Public Class rpt_DeptWiseVisitorList
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class
