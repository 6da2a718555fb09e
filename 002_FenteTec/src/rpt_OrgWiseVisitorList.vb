Public Class rpt_OrgWiseVisitorList
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class
