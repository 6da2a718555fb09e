''' <summary>
''' Frequent Visitor Details over DS_OrgWiseList: each visit of the frequent visitors, under the
''' visitor. Driving licence and birth date show only when ShowField is True (Pelbetra).
''' </summary>
Public Class rpt_FrequentVisitorDetails
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Sub New()
        MyBase.New(New DS_OrgWiseList().TBL_Parameters, "Frequent Visitor Details")
        AddColumn("Visitor Name", "Visitor Name")
        AddColumn("DrivingLicense", "Driving Licence", "ShowField")
        AddColumn("DateOfBirth", "Date Of Birth", "ShowField")
        AddColumn("Organization", "Organization")
        AddColumn("Address", "Address")
        AddColumn("Visit Date", "Visit Date")
        AddColumn("Person To Meet", "Person To Meet")
        AddColumn("Department", "Department")
        AddColumn("Visit Type", "Visit Type")
        AddColumn("Purpose", "Purpose")
        AddColumn("In Time", "In Time")
        AddColumn("Out Time", "Out Time")
        SortBy("Visitor Name", "Visit Date")
    End Sub
End Class
