''' <summary>
''' OrganizationWise Visitor List over DS_OrgWiseList: each visit under the visitor's organization.
''' Driving licence and birth date show only when ShowField is True (Pelbetra).
''' </summary>
Public Class rpt_OrgWiseVisitorList
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Sub New()
        MyBase.New(New DS_OrgWiseList().TBL_Parameters, "OrganizationWise Visitor List")
        AddColumn("Organization", "Organization")
        AddColumn("Address", "Address")
        AddColumn("Visit Date", "Visit Date")
        AddColumn("Visitor Name", "Visitor Name")
        AddColumn("DrivingLicense", "Driving Licence", "ShowField")
        AddColumn("DateOfBirth", "Date Of Birth", "ShowField")
        AddColumn("Person To Meet", "Person To Meet")
        AddColumn("Department", "Department")
        AddColumn("Visitor Type", "Visitor Type")
        AddColumn("Visit Type", "Visit Type")
        AddColumn("Purpose", "Purpose")
        AddColumn("In Time", "In Time")
        AddColumn("Out Time", "Out Time")
        SortBy("Organization", "Visit Date")
    End Sub
End Class
