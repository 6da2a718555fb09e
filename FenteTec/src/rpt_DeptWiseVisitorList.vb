''' <summary>
''' DepartmentWise EmployeeWise Visitor List over DS_DeptEmpWiseList: each visit under the department
''' and the employee met. Driving licence and birth date show only when ShowField is True (Pelbetra).
''' </summary>
Public Class rpt_DeptWiseVisitorList
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Sub New()
        MyBase.New(New DS_DeptEmpWiseList().TBL_Transaction, "DepartmentWise EmployeeWise Visitor List")
        AddColumn("Department", "Department")
        AddColumn("Employee To Meet", "Employee To Meet")
        AddColumn("Visit Date", "Visit Date")
        AddColumn("Visitor Name", "Visitor Name")
        AddColumn("Organization", "Organization")
        AddColumn("Visitor Phone", "Visitor Phone")
        AddColumn("DrivingLicense", "Driving Licence", "ShowField")
        AddColumn("DateofBirth", "Date Of Birth", "ShowField")
        AddColumn("Visitor Type", "Visitor Type")
        AddColumn("Visit Type", "Visit Type")
        AddColumn("Purpose", "Purpose")
        AddColumn("In Time", "In Time")
        AddColumn("Out Time", "Out Time")
        SortBy("Department", "Employee To Meet", "Visit Date")
    End Sub
End Class
