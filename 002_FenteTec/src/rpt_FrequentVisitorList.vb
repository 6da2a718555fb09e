Public Class rpt_FrequentVisitorList
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class
