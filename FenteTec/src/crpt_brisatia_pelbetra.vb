''' <summary>
''' Long Duration Gate Pass Visitor In Out Report over DS_brisatia: each visit on a long-duration pass
''' with the visitor's in and out times and its Attendance (Early Coming, Over Stay or both).
''' </summary>
Public Class crpt_brisatia_pelbetra
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Sub New()
        MyBase.New(New DS_brisatia().TBL_BRISATIA, "Long Duration Gate Pass Visitor In Out Report")
        AddColumn("Gate Pass No", "Gate Pass No")
        AddColumn("Visitor Name", "Visitor Name")
        AddColumn("DrivingLicense", "Driving Licence", "ShowField")
        AddColumn("DateOfBirth", "Date Of Birth", "ShowField")
        AddColumn("Company Name", "Company Name")
        AddColumn("Person To Meet", "Person To Meet")
        AddColumn("VisitDate", "Visit Date")
        AddColumn("VInTime", "In Time")
        AddColumn("VOutTime", "Out Time")
        AddColumn("Attendance", "Attendance")
        AddColumn("Purpose", "Purpose")
        SortBy("Gate Pass No", "VisitDate")
    End Sub
End Class
