Imports System.Data
Imports System.Data.SqlClient
Imports Microsoft.Reporting.WinForms

''' <summary>
''' Load fills the filter controls and sets their defaults, btnSave_Click turns the chosen filters
''' into one SQL query and binds the result to a local rdlc report, and btnClose_Click closes the
''' form.
''' </summary>
Public Class frm_materialRPT
    ''' <summary>
    ''' Used only in Load, to fill cmbOrganization from a query that supplies a display column and a
    ''' value column.
    ''' </summary>
    Dim clsProcObj As New clsProcedures
    Private Sub frm_materialRPT_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' The From date is day 1 of the server's current month, so server time in mid-March gives
        ' 1 March.
        dtpFromDate.Value = DateSerial(ControlClass.GetServerTime.Year, ControlClass.GetServerTime.Month, 1)
        ' The To date is day 1 of the month plus one month, minus one day, which is the last day
        ' of that month: March gives 1 April, then 31 March.
        dtpToDate.Value = DateAdd(DateInterval.Day, -1, DateAdd(DateInterval.Month, 1, DateSerial(ControlClass.GetServerTime.Year, ControlClass.GetServerTime.Month, 1)))
        ' A '<All>' row with value -1 is added through the union, so a vendor can be left
        ' unchosen; btnSave treats any value of 0 or less as no vendor filter.
        clsProcObj.PopulateComboBox(cmbOrganization, "  Select ExtCompanyName,ExtCompanyId from tbl_ExternalCompany  union select '<All>' , -1" & vbTab & " order by ExtCompanyName", "ExtCompanyName", "ExtCompanyId")
        ' Every department starts ticked through the constant bit column. The column order
        ' (CategoryId, Select, Department) matters because Load hides index 0 and resizes index 1,
        ' while btnSave reads the columns by these names.
        dtgDepartment.DataSource = SqlHelper.ExecuteDataset(CALVAVEXLib.Cnn.ConnectionString, CommandType.Text, "Select Distinct CategoryId,cast(1 as bit) [Select],CategoryName  [Department] from tbl_Categories where categorytype = 'Department' order by CategoryName").Tables(0)

        ' Items start ticked in the same way. btnSave reads the ItemID, Select and Item Name
        ' columns by name.
        dtgItem.DataSource = SqlHelper.ExecuteDataset(CALVAVEXLib.Cnn.ConnectionString, CommandType.Text, "Select Distinct ItemID,cast(1 as bit) [Select],name [Item Name] from tbl_item ").Tables(0)
            ' The defaults are no vendor filter, '<All>' status, and '<Select>' as the transaction
            ' type, which btnSave rejects until a real type is picked.
            cmbOrganization.SelectedValue = -1
            cmbStatus.SelectedIndex = 0
            cmbTranType.SelectedIndex = 0
            dtgDepartment.Columns(0).Visible = False
            dtgItem.Columns(0).Visible = False
            dtgDepartment.Columns(1).Width = 45
            dtgItem.Columns(1).Width = 45


        WindowState = FormWindowState.Maximized

    End Sub

    ''' <summary>
    ''' Checks the inputs, builds a WHERE clause and a readable parameter line in parallel, picks
    ''' the inward or outward query, fills a DataSet, then loads the matching rdlc with the header
    ''' parameters.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click
        Dim Sql, TranSQL, DeptWise, ItemWise, DataSetName, ReportPath, Heading, Parameter, FileName, Filter, RepHeading1, RepHeading2, TranTypeCol, ReportFilter As String
        ReportFilter = ""
        Filter = ""
        Parameter = "Parameter : "
        ReportPath = ""
        Heading = ""
        RepHeading1 = ""
        DataSetName = ""
        DeptWise = ""
        ItemWise = ""
        ReportFilter = ""
        If dtpFromDate.Value > dtpToDate.Value Then
            MsgBox("Please Select Valid Date", MsgBoxStyle.Information)
            Exit Sub
        End If
        ' Index 0 is the '<Select>' placeholder.
        If cmbTranType.SelectedIndex <= 0 Then
            MsgBox("Please Select Transaction Type.", MsgBoxStyle.Information)
            cmbTranType.Focus()
            Exit Sub
        End If
        rptviewer.Reset()
        ' Converting EntryDateTime to a style-101 date string and back drops its time of day, so
        ' each entry is compared by its date alone.
        Filter = Filter & " Where cast(convert(varchar,EntryDateTime,101) as datetime) between @FromDate and @ToDate "
        Parameter = Parameter & " From Date : " & dtpFromDate.Value.ToString("dd-MMM-yyyy") & " To Date : " & dtpToDate.Value.ToString("dd-MMM-yyyy")
        ' Ticked department ids are joined as "3 ,7 ,". The trailing comma is cut below, giving
        ' "in ( 3 ,7 )". If none is ticked, no department clause is added, so all departments
        ' match.
        For mRow As Integer = 0 To dtgDepartment.Rows.Count - 1
            If dtgDepartment.Item("Select", mRow).Value = True Then
                DeptWise = DeptWise & dtgDepartment.Item("CategoryId", mRow).Value & " ,"
            End If
        Next
        If DeptWise.Trim.Length > 0 Then
            DeptWise = " and DeptID in ( " & DeptWise.Substring(0, DeptWise.Length - 1) & ")"
            Filter = Filter & DeptWise
        End If

        ' Only a real vendor id passes; the '<All>' row's -1 adds no clause and no @VendorID
        ' parameter.
        If (cmbOrganization.SelectedValue > 0) Then
            Filter = Filter & " and VendorID = @VendorID"
            Parameter = Parameter & " Vendor : " & cmbOrganization.Text
        End If

        ' Both queries expose [Status] and a tbl_item alias, and they keep DeptID, VendorID and
        ' EntryDateTime unambiguous, because the shared Filter text names these columns without a
        ' table prefix.
        If cmbTranType.SelectedIndex = 1 Then
            Sql = "Select" & vbTab & "inward.inwardDocNo[InwardDocNo],inward.outwardDocNo[OutwardDocNo],Dept.CategoryName [Department],Comp.ExtCompanyName [Vendor Name] ,Resp.VisitorName [Representative],inward.EntryDateTime[Entry Date],tbl_item.name[Item Name]," & _
                    "Subinward.quantity[Quantity],subinward.srno[SrNo],subinward.retdate[Return Date],EntryBy.EmpFullName [EntryBy User],[Status] " & _
                        "from  TBL_InwardMainTran inward " & _
                    "left outer join TBL_InwardSubTran SubInward " & _
                    "on inward.TranID = subinward.tranid " & _
                        "left outer join dbo.TBL_Users [EntryBy] on entryBy.UserID = inward.EntryBy " & _
                     "left outer join TBL_OutwardSubTran SubOutward on SubOutward.SubTranID =" & vbTab & " subinward.OutWardSubTranID " & _
                     "left outer join dbo.TBL_ExternalCompany [Comp] on Comp.ExtCompanyId = inward.VendorID " & _
                     "left outer join dbo.TBL_VisitorMaster [Resp] on Resp.VisitorID = inward.RespID " & _
                     "left outer join dbo.TBL_Categories [Dept] on Dept.CategoryID= inward.DeptID " & _
                        "left outer join tbl_item on tbl_item.itemid = subinward.itemid "

        ElseIf cmbTranType.SelectedIndex = 2 Then
            Sql = "Select" & vbTab & "outward.DocNo[OutwardDocNo],OutwardType ,Dept.CategoryName [Department],Comp.ExtCompanyName [Vendor Name] ,Resp.VisitorName [Representative],OutWard.EntryDateTime[Entry Date],tbl_item.name[Item Name]," & _
                    "SubOutward.quantity[Quantity],subOutward.srno[SrNo],EntryBy.EmpFullName [EntryBy User],[Status] " & _
                        "from  TBL_OutWardMainTran outward " & _
                    "left outer join TBL_OutwardSubTran Suboutward " & _
                    "on outward.TranID = Suboutward.tranid " & _
                    "left outer join dbo.TBL_Users [EntryBy] on entryBy.UserID = outward.EntryByID " & _
                     "left outer join dbo.TBL_ExternalCompany [Comp] on Comp.ExtCompanyId = OutWard.VendorID " & _
                     "left outer join dbo.TBL_VisitorMaster [Resp] on Resp.VisitorID = OutWard.RespID " & _
                     "left outer join dbo.TBL_Categories [Dept] on Dept.CategoryID= OutWard.DeptID " & _
                     "left outer join tbl_item on tbl_item.itemid = subOutward.itemid"

        End If

        ' Ticked item names are collected alongside their ids, so the report's parameter line can
        ' list them.
        For mRow As Integer = 0 To dtgItem.Rows.Count - 1
            If dtgItem.Item("Select", mRow).Value = True Then
                ItemWise = ItemWise & dtgItem.Item("ItemID", mRow).Value & " ,"
                RepHeading1 = RepHeading1 & dtgItem.Item("Item Name", mRow).Value & " ,"
            End If
        Next
        If ItemWise.Trim.Length > 0 Then
            ItemWise = " and tbl_item.ItemID in ( " & ItemWise.Substring(0, ItemWise.Length - 1) & ")"
            Filter = Filter & ItemWise
            Parameter = Parameter & " ITem : " & RepHeading1.Substring(0, RepHeading1.Length - 1)
        End If

        ' Index 0 ('<All>') adds no status clause.
        If cmbStatus.SelectedIndex = 1 Then
            Filter = Filter & " and [Status]= 'IN' "
            Parameter = Parameter & " Item Status : IN"
        ElseIf cmbStatus.SelectedIndex = 2 Then
            Filter = Filter & " and [Status]= 'OUT'"
            Parameter = Parameter & " Item Status : OUT"
        End If

        ' Filter begins with " Where", so it must come after the last join of whichever query was
        ' chosen.
        Sql = Sql & " " & Filter

        Dim Ds As New DataSet
        Using Con As New SqlConnection(CALVAVEXLib.Cnn.ConnectionString)
            Using Cmd As New SqlCommand(Sql, Con)
                ' The dates are bound as parameters and keep the pickers' time of day.
                Cmd.Parameters.Add("@FromDate", SqlDbType.DateTime).Value = dtpFromDate.Value
                Cmd.Parameters.Add("@ToDate", SqlDbType.DateTime).Value = dtpToDate.Value
                If (cmbOrganization.SelectedValue > 0) Then Cmd.Parameters.AddWithValue("@VendorID", cmbOrganization.SelectedValue)
                Using Da As New SqlDataAdapter(Cmd)
                    Da.Fill(Ds)
                End Using
            End Using
        End Using
        ' With no rows the viewer stays empty, because it was already reset above.
        If Ds Is Nothing Then MsgBox("No Record Found", vbInformation) : Exit Sub
        If Ds.Tables(0).Rows.Count <= 0 Then MsgBox("No Record Found", vbInformation) : Exit Sub

        ' Each DataSetName must match the dataset name declared inside its rdlc file, or the
        ' report cannot find its data.
        If cmbTranType.SelectedIndex = 1 Then  'IN
            ReportPath = Application.StartupPath & "\Reports\rpt_InwardTran.rdlc"
            Heading = "Inward Report"
            RepHeading1 = "Inward Report"
            DataSetName = "DS_Inward_DT_Inward"
        ElseIf cmbTranType.SelectedIndex = 2 Then
            ReportPath = Application.StartupPath & "\Reports\rpt_OutwardTran.rdlc"
            Heading = "Outward Report"
            RepHeading1 = "Outward Report"
            DataSetName = "DS_Outward_DT_Outward"
        End If

        rptviewer.RefreshReport()
        Dim paramList As New List(Of ReportParameter)
        ' Reset clears the earlier report, so the path, data source and parameters below apply to
        ' a fresh LocalReport.
        rptviewer.Reset()
        ' The rdlc file must declare report parameters named repheader and rep1.
        paramList.Add(New ReportParameter("repheader", Heading))
        paramList.Add(New ReportParameter("rep1", Parameter))

        ' This is always true here, because empty results returned above.
        If Ds.Tables(0).Rows.Count > 0 Then

            rptviewer.LocalReport.ReportPath = ReportPath
            rptviewer.LocalReport.DataSources.Add(New ReportDataSource(DataSetName, Ds.Tables(0)))
            rptviewer.LocalReport.SetParameters(paramList.ToArray)
            rptviewer.RefreshReport()
        End If
    End Sub

    ''' <summary>
    ''' btnClose also carries DialogResult Cancel, which closes the form when it is shown as a
    ''' dialog.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
