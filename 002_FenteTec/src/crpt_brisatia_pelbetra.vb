Public Class crpt_brisatia_pelbetra
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class
