''' <summary>
''' Long Duration Gate Pass Detail Report over DS_brisatia: each visit made on a long-duration pass,
''' under its pass number. Driving licence and birth date show only when ShowField is True (Pelbetra).
''' </summary>
Public Class crpt_brisatia
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Sub New()
        MyBase.New(New DS_brisatia().TBL_BRISATIA, "Long Duration Gate Pass Detail Report")
        AddColumn("Gate Pass No", "Gate Pass No")
        AddColumn("Visitor Name", "Visitor Name")
        AddColumn("DrivingLicense", "Driving Licence", "ShowField")
        AddColumn("DateOfBirth", "Date Of Birth", "ShowField")
        AddColumn("Phone", "Phone")
        AddColumn("Company Name", "Company Name")
        AddColumn("Address", "Address")
        AddColumn("Visit Type", "Visit Type")
        AddColumn("Person To Meet", "Person To Meet")
        AddColumn("VisitDate", "Visit Date")
        AddColumn("InTime", "In Time")
        AddColumn("OutTime", "Out Time")
        AddColumn("Purpose", "Purpose")
        SortBy("Gate Pass No", "VisitDate")
    End Sub
End Class
