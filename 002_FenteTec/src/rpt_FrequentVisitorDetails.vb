Public Class rpt_FrequentVisitorDetails
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class
