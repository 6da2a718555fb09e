''' <summary>
''' Frequent Visitor List over DS_FrequentVisitor: one line a visitor with the number of visits in the
''' period. Driving licence and birth date show only when ShowField is True (Pelbetra).
''' </summary>
Public Class rpt_FrequentVisitorList
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Sub New()
        MyBase.New(New DS_FrequentVisitor().TBL_Transaction, "Frequent Visitor List")
        AddColumn("VisitorName", "Visitor Name")
        AddColumn("DrivingLicense", "Driving Licence", "ShowField")
        AddColumn("DateofBirth", "Date Of Birth", "ShowField")
        AddColumn("VisitorPhone", "Visitor Phone")
        AddColumn("ExtCompanyName", "Organization")
        AddColumn("Expr1", "Address")
        AddColumn("ExtCompanyPhone", "Phone")
        AddColumn("VisitCount", "No. Of Visits")
    End Sub
End Class
