Public Class crpt_brisatia
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class
