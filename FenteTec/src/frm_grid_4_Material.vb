''' <summary>
''' Shows one read-only, full-row grid whose content and right-click menu depend on the mode name
''' passed to the constructor: items, inward entries, outward entries, outward authorisation,
''' outward printing or SMS templates. Load stores the heading, then SetGrid builds and runs the SQL
''' for that mode and SetCMS shows or hides menu entries to match. The Today, This Week and All
''' Entries items act as one exclusive choice that SetGrid reads each time it builds the query. New,
''' Modify, Print, Authorize and Delete open a modal editor or run deletes, then always call SetGrid
''' and SetCMS again so the grid reflects the changes. The mode string is the only state shared by
''' all handlers, so every Select Case has to use exactly the same spellings.
''' </summary>
Public Class frm_grid_4_Material
    ''' <summary>
    ''' Mode name that picks the query, the menu layout and the editor form. The handlers compare it
    ''' only against the literals "Item", "Inward", "Outward Entry", "Outward Autho", "Outward
    ''' Print" and "SMS".
    ''' </summary>
    Dim FrmName As String = ""
    ''' <summary>
    ''' The mode is stored after InitializeComponent and before Load runs. All query and menu work
    ''' is left to Load, so a mode passed here has no effect until the form is shown.
    ''' </summary>
    Public Sub New(ByVal arg_frm_name As String)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        FrmName = arg_frm_name

    End Sub
    ''' <summary>
    ''' Runs once on show. The date choice is already Today because the designer starts mnuToday
    ''' checked, so the first load lists only today's entries for the transaction modes.
    ''' </summary>
    Private Sub frm_grid_4_Material_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        WindowState = FormWindowState.Maximized

        ' Only "Outward Autho" gets a longer heading. Every other mode shows its raw name, and the
        ' window caption always uses the raw name.
        If FrmName = "Outward Autho" Then
            lblHeading.Text = "Outward Authorization"
        Else
            lblHeading.Text = FrmName
        End If
        Me.Text = FrmName
        dtgMainGrid.Focus()
        ' SetGrid runs before SetCMS. The menu setup does not depend on grid data, but both must
        ' run before the user can open the context menu.
        SetGrid()
        SetCMS()
        ' Clears the row the grid selects by default after binding, so Modify or Delete asks the
        ' user to pick a row instead of acting on the first one.
        dtgMainGrid.ClearSelection()
    End Sub

    ''' <summary>
    ''' Makes the three date items behave like radio buttons. CheckOnClick has already toggled the
    ''' clicked item, so all three are cleared and the chosen one is set again. Clicking the item
    ''' that is already checked therefore leaves it checked instead of leaving no date filter
    ''' selected.
    ''' </summary>
    Private Sub ChangeDateSelection(ByRef mnuSelect As ToolStripMenuItem)
        mnuToday.Checked = False
        mnuWeek.Checked = False
        mnuAllRecords.Checked = False

        mnuSelect.Checked = True
    End Sub

    ''' <summary>
    ''' Builds the SELECT for the current mode and date choice, binds the result to the grid and
    ''' formats it. Every transaction query is limited to the site in GI_SiteID. Every lookup uses a
    ''' left outer join, so a row still appears when its user, vendor, representative or department
    ''' is missing, with a null name.
    ''' </summary>
    Private Sub SetGrid()
        Dim ds As DataSet
        Dim qry As String = ""

        Dim i As Short
        ' Item and SMS ignore the date choice. Each transaction mode has three nearly identical
        ' queries that differ only in the WHERE clause, so a column change must be made in all
        ' three.
        Select Case FrmName
            Case "Item"
                qry = "SELECT [ItemID],[Name],[Itemcode],[Unit],[SrNo],[Description] " & _
                      " FROM [dbo].[TBL_Item]"
            ' The inward table is aliased OutWard, and the same alias is used in every join and
            ' filter below. The vbTab only separates the table name from its alias.
            Case "Inward"
                ' Today: both sides are converted to style 101 text, which keeps only the date and
                ' drops the time, so any time on the current server day matches.
                If mnuToday.Checked = True Then
                    qry = "SELECT TranID,InwardDocNo,OutWardDocNo,Dept.CategoryName [Department],Comp.ExtCompanyName [Vendor Name] ," & _
                             "Resp.VisitorName [Representative] ,EntryBy.EmpFullName [EntryBy User],EntryDateTime [Entry Date] " & _
                             " FROM [dbo].[TBL_InWardMainTran]" & vbTab & "OutWard left outer join dbo.TBL_Users [EntryBy] on " & _
                             "entryBy.UserID = OutWard.EntryBy left outer join dbo.TBL_ExternalCompany [Comp] on Comp.ExtCompanyId = OutWard.VendorID " & _
                             "left outer join dbo.TBL_VisitorMaster [Resp] on Resp.VisitorID = OutWard.RespID left outer join dbo.TBL_Categories [Dept] " & _
                             "on Dept.CategoryID= OutWard.DeptID " & _
                             " Where convert(varchar,OutWard.EntryDateTime,101) = convert(varchar,getdate(),101)" & _
                             " and OutWard.SiteID = " & GI_SiteID
                ElseIf mnuWeek.Checked = True Then
                    ' Week: both ends are cut to midnight, and BETWEEN includes both of them, so
                    ' the window is seven calendar days. For example, on a Wednesday it covers the
                    ' previous Thursday through today, whatever the time of entry.
                    qry = "SELECT TranID,InwardDocNo,OutWardDocNo,Dept.CategoryName [Department],Comp.ExtCompanyName [Vendor Name] ," & _
                             "Resp.VisitorName [Representative] ,EntryBy.EmpFullName [EntryBy User],EntryDateTime [Entry Date] " & _
                             " FROM [dbo].[TBL_InWardMainTran]" & vbTab & "OutWard left outer join dbo.TBL_Users [EntryBy] on " & _
                             "entryBy.UserID = OutWard.EntryBy left outer join dbo.TBL_ExternalCompany [Comp] on Comp.ExtCompanyId = OutWard.VendorID " & _
                             "left outer join dbo.TBL_VisitorMaster [Resp] on Resp.VisitorID = OutWard.RespID left outer join dbo.TBL_Categories [Dept] " & _
                             "on Dept.CategoryID= OutWard.DeptID " & _
                             " Where convert(datetime,convert(nvarchar(10),OutWard.EntryDateTime ,101))  between Convert(datetime,convert(nvarchar(10),dateadd(d,-6,getdate()),101)) and convert(datetime,convert(nvarchar(10),getdate(),101))" & _
                             " and  OutWard.SiteID = " & GI_SiteID
                ElseIf mnuAllRecords.Checked = True Then
                    ' All Entries keeps only the site filter, so every inward record for this site
                    ' is loaded at once.
                    qry = "SELECT TranID,InwardDocNo,OutWardDocNo,Dept.CategoryName [Department],Comp.ExtCompanyName [Vendor Name] ," & _
                             "Resp.VisitorName [Representative] ,EntryBy.EmpFullName [EntryBy User],EntryDateTime [Entry Date] " & _
                             " FROM [dbo].[TBL_InWardMainTran]" & vbTab & "OutWard left outer join dbo.TBL_Users [EntryBy] on " & _
                             "entryBy.UserID = OutWard.EntryBy left outer join dbo.TBL_ExternalCompany [Comp] on Comp.ExtCompanyId = OutWard.VendorID " & _
                             "left outer join dbo.TBL_VisitorMaster [Resp] on Resp.VisitorID = OutWard.RespID left outer join dbo.TBL_Categories [Dept] " & _
                             "on Dept.CategoryID= OutWard.DeptID " & _
                             " Where OutWard.SiteID = " & GI_SiteID
                End If
            ' Outward rows add an IsAuthorized and an IsPrinted column. Each CASE maps a null or 0
            ' flag to 'No' and any other value to 'Yes', so the grid shows text, not bits. PrintBy
            ' is a second join on the users table under its own alias.
            Case "Outward Entry"
                If mnuToday.Checked = True Then
                    qry = "SELECT TranID,DocNo,Dept.CategoryName [Department],Comp.ExtCompanyName [Vendor Name] ," & _
                             "Resp.VisitorName [Representative] ,EntryBy.EmpFullName [EntryBy User],EntryDateTime [Entry Date]," & _
                             "(case  isnull(IsAuthorized,0) when 0 then 'No' else 'Yes' end) [IsAuthorized] " & _
                             " ,PrintBy.EmpFullName [PrintBy User],( case isnull(IsPrinted,0) when 0 then 'No' else 'Yes' End) [IsPrinted] " & _
                             " FROM [dbo].[TBL_OutWardMainTran]" & vbTab & "OutWard left outer join dbo.TBL_Users [EntryBy] on " & _
                             "entryBy.UserID = OutWard.EntryByID left outer join dbo.TBL_Users [PrintBy] on PrintBy.UserID = OutWard.PrintByID " & _
                             "left outer join dbo.TBL_ExternalCompany [Comp] on Comp.ExtCompanyId = OutWard.VendorID " & _
                             "left outer join dbo.TBL_VisitorMaster [Resp] on Resp.VisitorID = OutWard.RespID left outer join dbo.TBL_Categories [Dept] " & _
                             "on Dept.CategoryID= OutWard.DeptID " & _
                            "Where convert(varchar,OutWard.EntryDateTime,101) = convert(varchar,getdate(),101) and OutWard.SiteID = " & GI_SiteID
                ElseIf mnuWeek.Checked = True Then
                    qry = "SELECT TranID,DocNo,Dept.CategoryName [Department],Comp.ExtCompanyName [Vendor Name] ," & _
                             "Resp.VisitorName [Representative] ,EntryBy.EmpFullName [EntryBy User],EntryDateTime [Entry Date]," & _
                             "(case  isnull(IsAuthorized,0) when 0 then 'No' else 'Yes' end) [IsAuthorized] ,PrintBy.EmpFullName [PrintBy User]," & _
                             "( case isnull(IsPrinted,0) when 0 then 'No' else 'Yes' End) [IsPrinted] " & _
                             " FROM [dbo].[TBL_OutWardMainTran]" & vbTab & "OutWard left outer join dbo.TBL_Users [EntryBy] on " & _
                             "entryBy.UserID = OutWard.EntryByID left outer join dbo.TBL_Users [PrintBy] on PrintBy.UserID = OutWard.PrintByID " & _
                             "left outer join dbo.TBL_ExternalCompany [Comp] on Comp.ExtCompanyId = OutWard.VendorID " & _
                             "left outer join dbo.TBL_VisitorMaster [Resp] on Resp.VisitorID = OutWard.RespID left outer join dbo.TBL_Categories [Dept] " & _
                             "on Dept.CategoryID= OutWard.DeptID " & _
                            "Where convert(datetime,convert(nvarchar(10),OutWard.EntryDateTime ,101))  between Convert(datetime,convert(nvarchar(10),dateadd(d,-6,getdate()),101)) and convert(datetime,convert(nvarchar(10),getdate(),101))  and OutWard.SiteID = " & GI_SiteID
                ElseIf mnuAllRecords.Checked = True Then
                    qry = "SELECT TranID,DocNo,Dept.CategoryName [Department],Comp.ExtCompanyName [Vendor Name] ," & _
                             "Resp.VisitorName [Representative] ,EntryBy.EmpFullName [EntryBy User],EntryDateTime [Entry Date]," & _
                             "(case  isnull(IsAuthorized,0) when 0 then 'No' else 'Yes' end) [IsAuthorized] ,PrintBy.EmpFullName [PrintBy User]," & _
                             "( case isnull(IsPrinted,0) when 0 then 'No' else 'Yes' End) [IsPrinted] " & _
                             " FROM [dbo].[TBL_OutWardMainTran]" & vbTab & "OutWard left outer join dbo.TBL_Users [EntryBy] on " & _
                             "entryBy.UserID = OutWard.EntryByID left outer join dbo.TBL_Users [PrintBy] on PrintBy.UserID = OutWard.PrintByID " & _
                             "left outer join dbo.TBL_ExternalCompany [Comp] on Comp.ExtCompanyId = OutWard.VendorID " & _
                             "left outer join dbo.TBL_VisitorMaster [Resp] on Resp.VisitorID = OutWard.RespID left outer join dbo.TBL_Categories [Dept] " & _
                             "on Dept.CategoryID= OutWard.DeptID " & _
                            "Where  OutWard.SiteID = " & GI_SiteID
                End If
            ' Same columns and filters as Outward Entry. Only the menu layout and the editor form
            ' that opens differ for this mode.
            Case "Outward Autho"
                If mnuToday.Checked = True Then
                    qry = "SELECT TranID,DocNo,Dept.CategoryName [Department],Comp.ExtCompanyName [Vendor Name] ," & _
                             "Resp.VisitorName [Representative] ,EntryBy.EmpFullName [EntryBy User],EntryDateTime [Entry Date]," & _
                             "(case  isnull(IsAuthorized,0) when 0 then 'No' else 'Yes' end) [IsAuthorized]" & _
                             " ,PrintBy.EmpFullName [PrintBy User],( case isnull(IsPrinted,0) when 0 then 'No' else 'Yes' End) [IsPrinted] " & _
                             " FROM [dbo].[TBL_OutWardMainTran]" & vbTab & "OutWard left outer join dbo.TBL_Users [EntryBy] on " & _
                             "entryBy.UserID = OutWard.EntryByID left outer join dbo.TBL_Users [PrintBy] on PrintBy.UserID = OutWard.PrintByID " & _
                             "left outer join dbo.TBL_ExternalCompany [Comp] on Comp.ExtCompanyId = OutWard.VendorID " & _
                             "left outer join dbo.TBL_VisitorMaster [Resp] on Resp.VisitorID = OutWard.RespID left outer join dbo.TBL_Categories [Dept] " & _
                             "on Dept.CategoryID= OutWard.DeptID " & _
                            "Where convert(varchar,OutWard.EntryDateTime,101) = convert(varchar,getdate(),101) and OutWard.SiteID = " & GI_SiteID
                ElseIf mnuWeek.Checked = True Then
                    qry = "SELECT TranID,DocNo,Dept.CategoryName [Department],Comp.ExtCompanyName [Vendor Name] ," & _
                             "Resp.VisitorName [Representative] ,EntryBy.EmpFullName [EntryBy User],EntryDateTime [Entry Date]," & _
                             "(case  isnull(IsAuthorized,0) when 0 then 'No' else 'Yes' end) [IsAuthorized] ,PrintBy.EmpFullName [PrintBy User]," & _
                             "( case isnull(IsPrinted,0) when 0 then 'No' else 'Yes' End) [IsPrinted] " & _
                             " FROM [dbo].[TBL_OutWardMainTran]" & vbTab & "OutWard left outer join dbo.TBL_Users [EntryBy] on " & _
                             "entryBy.UserID = OutWard.EntryByID left outer join dbo.TBL_Users [PrintBy] on PrintBy.UserID = OutWard.PrintByID " & _
                             "left outer join dbo.TBL_ExternalCompany [Comp] on Comp.ExtCompanyId = OutWard.VendorID " & _
                             "left outer join dbo.TBL_VisitorMaster [Resp] on Resp.VisitorID = OutWard.RespID left outer join dbo.TBL_Categories [Dept] " & _
                             "on Dept.CategoryID= OutWard.DeptID " & _
                             "Where convert(datetime,convert(nvarchar(10),OutWard.EntryDateTime ,101))  between Convert(datetime,convert(nvarchar(10),dateadd(d,-6,getdate()),101)) and convert(datetime,convert(nvarchar(10),getdate(),101)) " & _
                             " and OutWard.SiteID = " & GI_SiteID
                ElseIf mnuAllRecords.Checked = True Then
                    qry = "SELECT TranID,DocNo,Dept.CategoryName [Department],Comp.ExtCompanyName [Vendor Name] ," & _
                             "Resp.VisitorName [Representative] ,EntryBy.EmpFullName [EntryBy User],EntryDateTime [Entry Date]," & _
                             "(case  isnull(IsAuthorized,0) when 0 then 'No' else 'Yes' end) [IsAuthorized] ,PrintBy.EmpFullName [PrintBy User]," & _
                             "( case isnull(IsPrinted,0) when 0 then 'No' else 'Yes' End) [IsPrinted] " & _
                             " FROM [dbo].[TBL_OutWardMainTran]" & vbTab & "OutWard left outer join dbo.TBL_Users [EntryBy] on " & _
                             "entryBy.UserID = OutWard.EntryByID left outer join dbo.TBL_Users [PrintBy] on PrintBy.UserID = OutWard.PrintByID " & _
                             "left outer join dbo.TBL_ExternalCompany [Comp] on Comp.ExtCompanyId = OutWard.VendorID " & _
                             "left outer join dbo.TBL_VisitorMaster [Resp] on Resp.VisitorID = OutWard.RespID left outer join dbo.TBL_Categories [Dept] " & _
                             "on Dept.CategoryID= OutWard.DeptID " & _
                            "Where  OutWard.SiteID = " & GI_SiteID
                End If
            ' Print mode shows only authorised records. The date test is ORed with isprinted = 0,
            ' so an authorised but unprinted entry stays listed in every date view until it is
            ' printed.
            Case "Outward Print"
                If mnuToday.Checked = True Then
                    ' Example: an authorised entry from ten days ago with isprinted = 0 appears
                    ' under Today's Entries, while a printed one from the same day does not.
                    qry = "SELECT TranID,DocNo,Dept.CategoryName [Department],Comp.ExtCompanyName [Vendor Name] ," & _
                             "Resp.VisitorName [Representative] ,EntryBy.EmpFullName [EntryBy User],EntryDateTime [Entry Date]," & _
                             "(case  isnull(IsAuthorized,0) when 0 then 'No' else 'Yes' end) [IsAuthorized] ,PrintBy.EmpFullName [PrintBy User]," & _
                             "( case isnull(IsPrinted,0) when 0 then 'No' else 'Yes' End) [IsPrinted] " & _
                             " FROM [dbo].[TBL_OutWardMainTran]" & vbTab & "OutWard left outer join dbo.TBL_Users [EntryBy] on " & _
                             "entryBy.UserID = OutWard.EntryByID left outer join dbo.TBL_Users [PrintBy] on PrintBy.UserID = OutWard.PrintByID " & _
                             "left outer join dbo.TBL_ExternalCompany [Comp] on Comp.ExtCompanyId = OutWard.VendorID " & _
                             "left outer join dbo.TBL_VisitorMaster [Resp] on Resp.VisitorID = OutWard.RespID left outer join dbo.TBL_Categories [Dept] " & _
                             "on Dept.CategoryID= OutWard.DeptID " & _
                            "Where (convert(varchar,OutWard.EntryDateTime,101) = convert(varchar,getdate(),101) or isprinted = 0) and IsAuthorized = 1 and OutWard.SiteID = " & GI_SiteID
                ElseIf mnuWeek.Checked = True Then
                    ' The OR is inside the parentheses, so IsAuthorized = 1 and the site filter
                    ' apply to both the week window and the unprinted case.
                    qry = "SELECT TranID,DocNo,Dept.CategoryName [Department],Comp.ExtCompanyName [Vendor Name] ," & _
                             "Resp.VisitorName [Representative] ,EntryBy.EmpFullName [EntryBy User],EntryDateTime [Entry Date]," & _
                             "(case  isnull(IsAuthorized,0) when 0 then 'No' else 'Yes' end) [IsAuthorized] ,PrintBy.EmpFullName [PrintBy User]," & _
                             "( case isnull(IsPrinted,0) when 0 then 'No' else 'Yes' End) [IsPrinted] " & _
                             " FROM [dbo].[TBL_OutWardMainTran]" & vbTab & "OutWard left outer join dbo.TBL_Users [EntryBy] on " & _
                             "entryBy.UserID = OutWard.EntryByID left outer join dbo.TBL_Users [PrintBy] on PrintBy.UserID = OutWard.PrintByID " & _
                             "left outer join dbo.TBL_ExternalCompany [Comp] on Comp.ExtCompanyId = OutWard.VendorID " & _
                             "left outer join dbo.TBL_VisitorMaster [Resp] on Resp.VisitorID = OutWard.RespID left outer join dbo.TBL_Categories [Dept] " & _
                             "on Dept.CategoryID= OutWard.DeptID " & _
                            "Where (convert(datetime,convert(nvarchar(10),OutWard.EntryDateTime ,101))  between Convert(datetime,convert(nvarchar(10),dateadd(d,-6,getdate()),101)) and convert(datetime,convert(nvarchar(10),getdate(),101)) or isprinted = 0) and IsAuthorized = 1 and OutWard.SiteID = " & GI_SiteID
                ElseIf mnuAllRecords.Checked = True Then
                    ' All Entries still applies the authorised-only rule, so unauthorised records
                    ' never appear in print mode.
                    qry = "SELECT TranID,DocNo,Dept.CategoryName [Department],Comp.ExtCompanyName [Vendor Name] ," & _
                             "Resp.VisitorName [Representative] ,EntryBy.EmpFullName [EntryBy User],EntryDateTime [Entry Date]," & _
                             "(case  isnull(IsAuthorized,0) when 0 then 'No' else 'Yes' end) [IsAuthorized] ,PrintBy.EmpFullName [PrintBy User]," & _
                             "( case isnull(IsPrinted,0) when 0 then 'No' else 'Yes' End) [IsPrinted] " & _
                             " FROM [dbo].[TBL_OutWardMainTran]" & vbTab & "OutWard left outer join dbo.TBL_Users [EntryBy] on " & _
                             "entryBy.UserID = OutWard.EntryByID left outer join dbo.TBL_Users [PrintBy] on PrintBy.UserID = OutWard.PrintByID " & _
                             "left outer join dbo.TBL_ExternalCompany [Comp] on Comp.ExtCompanyId = OutWard.VendorID " & _
                             "left outer join dbo.TBL_VisitorMaster [Resp] on Resp.VisitorID = OutWard.RespID left outer join dbo.TBL_Categories [Dept] " & _
                             "on Dept.CategoryID= OutWard.DeptID " & _
                            "Where  IsAuthorized = 1 and  OutWard.SiteID = " & GI_SiteID
                End If
            ' The template table is read with all its columns, so the grid shows whatever columns
            ' that table has. Its first column is hidden below, and Modify reads TempID by name.
            Case "SMS"
                qry = "Select * from TBL_SMSTemplete"
        End Select

        ' Runs the query with one call and takes the first table of the result.
        ds = SqlHelper.ExecuteDataset(Cnn.ConnectionString, CommandType.Text, qry)

        ' Detaching first clears the columns generated for the previous table, so switching date
        ' views rebuilds the columns from the new result.
        dtgMainGrid.DataSource = Nothing
        dtgMainGrid.DataSource = ds.Tables(0)

        If dtgMainGrid.DataSource Is Nothing Then
            Exit Sub
        End If
        ' The first column of every query is the record's ID (ItemID or TranID). It stays in the
        ' bound table for Modify and Delete but is hidden from view.
        dtgMainGrid.Columns(0).Visible = False

        Select Case FrmName
            Case "Item"
                dtgMainGrid.Columns("SrNo").Width = 45
            Case "Outword"
            Case "Outword Entry", "Inword"
        End Select

        ' Every DateTime column is shown as day-month-year with no time, so Entry Date hides the
        ' time even in the Today view.
        If dtgMainGrid.ColumnCount > 0 Then
            For i = 0 To dtgMainGrid.Columns.Count - 1
                If dtgMainGrid.Columns(i).ValueType Is GetType(DateTime) Then
                    dtgMainGrid.Columns(i).DefaultCellStyle.Format = "dd-MMM-yyyy"
                End If
            Next
        End If

        ' Repeated here because SetGrid also runs on its own after each date change, not only from
        ' Load.
        dtgMainGrid.ClearSelection()
    End Sub

    ''' <summary>
    ''' Sets which context-menu items each mode exposes. Modes not listed keep the visibility left
    ''' from the designer or from earlier calls.
    ''' </summary>
    Private Sub SetCMS()
        Select Case FrmName
            ' Item has no dates, so the date items and the separator above them stay visible only
            ' where a case does not hide them.
            Case "Item"
                mnuNew.Visible = True
                mnuModify.Visible = True
                mnuDelete.Visible = True
                mnuToday.Visible = False
                mnuAllRecords.Visible = False
                mnuAutoSizeColumns.Visible = True
                mnuFilter.Visible = True
                mnuClearFilter.Visible = True
                mnuPrint.Visible = False
                ToolStripSeparator1.Visible = False
                OutwoedEntryToolStripMenuItem.Visible = False
                mnuWeek.Visible = False
                mnuPrint.Enabled = False
            ' Outward Entry shows New, Modify and Delete but hides Print and Authorize, so
            ' printing and authorising are done only from their own modes.
            Case "Outward Entry"
                mnuNew.Visible = True
                mnuModify.Visible = True
                mnuDelete.Visible = True
                mnuToday.Visible = True
                mnuAllRecords.Visible = True
                mnuAutoSizeColumns.Visible = True
                mnuFilter.Visible = True
                mnuClearFilter.Visible = True
                mnuPrint.Visible = False
                ToolStripSeparator1.Visible = False
                OutwoedEntryToolStripMenuItem.Visible = False
                mnuPrint.Enabled = False
            ' Authorisation cannot create records. The Authorize item appears only in this mode
            ' and routes to the same editor that Modify opens.
            Case "Outward Autho"
                mnuNew.Visible = False
                mnuNew.Enabled = False
                mnuModify.Visible = True
                mnuDelete.Visible = True
                mnuToday.Visible = True
                mnuAllRecords.Visible = True
                mnuAutoSizeColumns.Visible = False
                mnuFilter.Visible = True
                mnuClearFilter.Visible = True
                mnuPrint.Visible = False
                mnuPrint.Enabled = False
                ToolStripSeparator1.Visible = False
                OutwoedEntryToolStripMenuItem.Visible = True
            ' Print mode hides New, Modify and Delete and shows Print, so the only actions are
            ' printing and changing the date view.
            Case "Outward Print"
                mnuNew.Visible = False
                mnuModify.Visible = False
                mnuDelete.Visible = False
                mnuDelete.Enabled = False
                mnuToday.Visible = True
                mnuAllRecords.Visible = True
                mnuAutoSizeColumns.Visible = False
                mnuFilter.Visible = True
                mnuClearFilter.Visible = True
                mnuPrint.Visible = True
                ToolStripSeparator1.Visible = False
                OutwoedEntryToolStripMenuItem.Visible = False
            Case "Inward"
                mnuNew.Visible = True
                mnuModify.Visible = True
                mnuDelete.Visible = True
                mnuToday.Visible = True
                mnuAllRecords.Visible = True
                mnuAutoSizeColumns.Visible = True
                mnuFilter.Visible = True
                mnuClearFilter.Visible = True
                mnuPrint.Visible = False
                ToolStripSeparator1.Visible = False
                OutwoedEntryToolStripMenuItem.Visible = False
                mnuPrint.Enabled = False
            ' SMS templates can only be edited. The date items and both separators are hidden
            ' because the template query ignores dates.
            Case "SMS"
                mnuNew.Visible = False
                mnuModify.Visible = True
                mnuDelete.Visible = False
                mnuToday.Visible = False
                mnuAllRecords.Visible = False
                mnuAutoSizeColumns.Visible = False
                mnuFilter.Visible = False
                mnuClearFilter.Visible = False
                mnuPrint.Visible = False
                mnuPrint.Enabled = False
                mnuDelete.Enabled = False
                ToolStripSeparator1.Visible = False
                OutwoedEntryToolStripMenuItem.Visible = False
                mnuWeek.Visible = False
                ToolStripSeparator2.Visible = False
        End Select

        ' Applied after the Select Case, so the Filter and Clear Filter items end up hidden and
        ' disabled in every mode, whatever the case above set.
        mnuFilter.Visible = False
        mnuClearFilter.Visible = False

        mnuFilter.Enabled = False
        mnuClearFilter.Enabled = False
    End Sub

    ''' <summary>
    ''' Opens the add form for the mode. An ID of -1 together with mode "A" marks a new record.
    ''' Modes with no case, such as SMS, open nothing but still refresh.
    ''' </summary>
    Private Sub mnuNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNew.Click


        Select Case FrmName
            Case "Item"
                ' The item form takes the mode letter first and the ID second. The outward and
                ' inward forms take the ID first.
                Dim frmM As New frm_MaterialItem("A", -1)
                frmM.ShowInTaskbar = False
                frmM.ShowDialog()
            Case "Outward Entry"
                Dim frmView As New frm_MaterialOutword_Entry(-1, "A")
                frmView.ShowInTaskbar = False
                frmView.ShowDialog()
            Case "Outward Print"
                Dim frmView As New frm_MaterialOutword_Print(-1, "A")
                frmView.ShowInTaskbar = False
                frmView.ShowDialog()
            Case "Outward Autho"
                Dim frmView As New frm_MaterialOutword_Authorization(-1, "A")
                frmView.ShowInTaskbar = False
                frmView.ShowDialog()
            Case "Inward"
                Dim frmView As New frm_MaterialInword_Entry(-1, "A")
                frmView.ShowInTaskbar = False
                frmView.ShowDialog()
        End Select
        ' The dialog is modal, so this reload runs after it closes and picks up any record it
        ' saved.
        SetGrid()
        SetCMS()
    End Sub

    ''' <summary>
    ''' Also serves Print, Authorize and double-click. In each mode it opens the mode's editor for
    ''' the single selected row in "M" mode, then reloads.
    ''' </summary>
    Private Sub mnuModify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuModify.Click

        ' Only the wording of the message differs between print mode and the others. With no
        ' selected row, nothing opens and the grid is not refreshed.
        If FrmName <> "Outward Print" Then
            If dtgMainGrid.SelectedRows.Count <= 0 Then
                MsgBox("Select Record to Modify", MsgBoxStyle.Information)
                Exit Sub
            End If
        Else
            If dtgMainGrid.SelectedRows.Count <= 0 Then
                MsgBox("Select Record to Print", MsgBoxStyle.Information)
                Exit Sub
            End If
        End If

        ' MultiSelect is off, so SelectedRows holds at most one row, and item 0 is the row the
        ' user picked.
        Select Case FrmName
            Case "Item"
                ' The ID is read by column name from the bound row, so the hidden first column
                ' still supplies it.
                Dim frmM As New frm_MaterialItem("M", dtgMainGrid.Item("ItemID", dtgMainGrid.SelectedRows.Item(0).Index).Value)
                frmM.ShowInTaskbar = False
                frmM.ShowDialog()
            Case "Outward Entry"
                ' TranID is converted with CDec before it is passed to the outward and inward
                ' editors.
                Dim frmView As New frm_MaterialOutword_Entry(CDec(dtgMainGrid.Item("TranID", dtgMainGrid.SelectedRows.Item(0).Index).Value), "M")
                frmView.ShowInTaskbar = False
                frmView.ShowDialog()
            Case "Outward Print"
                Dim frmView As New frm_MaterialOutword_Print(CDec(dtgMainGrid.Item("TranID", dtgMainGrid.SelectedRows.Item(0).Index).Value), "M")
                frmView.ShowInTaskbar = False
                frmView.ShowDialog()
            Case "Outward Autho"
                Dim frmView As New frm_MaterialOutword_Authorization(CDec(dtgMainGrid.Item("TranID", dtgMainGrid.SelectedRows.Item(0).Index).Value), "M")
                frmView.ShowInTaskbar = False
                frmView.ShowDialog()
            Case "Inward"
                Dim frmView As New frm_MaterialInword_Entry(CDec(dtgMainGrid.Item("TranID", dtgMainGrid.SelectedRows.Item(0).Index).Value), "M")
                frmView.ShowInTaskbar = False
                frmView.ShowDialog()
            Case "SMS"
                ' Templates are keyed by TempID, converted with CInt, which is one of the columns
                ' returned by the template query.
                Dim frmMsg As New frmSMSTemplete(CInt(dtgMainGrid.Item("TempID", dtgMainGrid.SelectedRows.Item(0).Index).Value))
                frmMsg.ShowInTaskbar = False
                frmMsg.ShowDialog()
        End Select
        ' Reloads even if the dialog was cancelled, which also clears the selection.
        SetGrid()
        SetCMS()
    End Sub

    ''' <summary>
    ''' Deletes the selected record after a confirmation and mode-specific checks. Any failed check
    ''' shows a message and exits before the refresh at the end.
    ''' </summary>
    Private Sub mnuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
        If dtgMainGrid.SelectedRows.Count <= 0 Then
            MsgBox("Select Record to Delete", MsgBoxStyle.Information)
            Exit Sub
        End If

        ' Answering No skips every delete but still runs the refresh below.
        If MsgBox("Are you sure, you want to delete record(s).", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

            Select Case FrmName
                ' An item that appears in any outward or inward line is kept. Both counts are read
                ' by ItemID, and either being above zero blocks the delete.
                Case "Item"
                    If SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "select count(*) from TBL_OutwardSubTran where ItemID = " & CInt(dtgMainGrid.Item("ItemID", dtgMainGrid.SelectedRows.Item(0).Index).Value)) > 0 Or _
                        SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "select count(*) from TBL_InwardSubTran where ItemID = " & CInt(dtgMainGrid.Item("ItemID", dtgMainGrid.SelectedRows.Item(0).Index).Value)) > 0 Then
                        MsgBox("You can not delete this record", MsgBoxStyle.Information)
                        Exit Sub
                    End If

                    ' Reached only when neither line table refers to the item.
                    SqlHelper.ExecuteNonQuery(Cnn.ConnectionString, CommandType.Text, "Delete From tbl_item where ItemID = " & CInt(dtgMainGrid.Item("ItemID", dtgMainGrid.SelectedRows.Item(0).Index).Value))
                ' Shared by the entry and authorisation modes. The user must be an authoriser, and
                ' the record must be neither linked nor printed.
                Case "Outward Autho", "Outward Entry"

                    ' Reads the current user's isAuthorizer flag, with null treated as 0, and uses
                    ' the scalar directly as a Boolean. A false value stops the delete.
                    If Not SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "Select isnull(isAuthorizer,0) from TBL_Users Where UserID = " & myUserId) Then
                        MsgBox("You are not Authorized to Delete this Record.", MsgBoxStyle.Information)
                        Exit Sub
                    End If
                    ' Blocks the delete when an inward record was made from this outward document or
                    ' when this outward record's isPrinted is set. The second scalar is again used directly
                    ' as a Boolean.
                    If SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "Select isnull(count(*),0) from TBL_InwardMainTran Where OutwardDocNo = (Select DocNo from TBL_OutWardMainTran where TranID = " & CDec(dtgMainGrid.Item("TranID", dtgMainGrid.SelectedRows.Item(0).Index).Value) & ")") > 0 _
                        Or SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "Select isnull(isPrinted,0) from TBL_OutWardMainTran where tranid = " & CDec(dtgMainGrid.Item("TranID", dtgMainGrid.SelectedRows.Item(0).Index).Value)) Then
                        MsgBox("You can not Delete this Record.", MsgBoxStyle.Information)
                        Exit Sub
                    End If

                    ' Line items and authorisation rows are deleted before the main row. Each
                    ' delete is a separate command with no shared transaction, so a failure part
                    ' way leaves the earlier deletes in place.
                    SqlHelper.ExecuteNonQuery(Cnn.ConnectionString, CommandType.Text, "Delete From TBL_OutwardSubTran where TranID = " & CDec(dtgMainGrid.Item("TranID", dtgMainGrid.SelectedRows.Item(0).Index).Value))
                    SqlHelper.ExecuteNonQuery(Cnn.ConnectionString, CommandType.Text, "Delete From TBL_OutWardAuthorization where TranID = " & CDec(dtgMainGrid.Item("TranID", dtgMainGrid.SelectedRows.Item(0).Index).Value))
                    SqlHelper.ExecuteNonQuery(Cnn.ConnectionString, CommandType.Text, "Delete From TBL_OutWardMainTran where TranID = " & CDec(dtgMainGrid.Item("TranID", dtgMainGrid.SelectedRows.Item(0).Index).Value))
                ' Inward deletes need only the authoriser flag. There is no printed or linked
                ' check.
                Case "Inward"
                    ' Like the outward check, this query treats a null flag as 0, and its result
                    ' is used directly as a Boolean.
                    If Not SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "Select isnull(isAuthorizer,0) from TBL_Users Where UserID = " & myUserId) Then
                        MsgBox("You are not Authorized to Delete this Record.", MsgBoxStyle.Information)
                        Exit Sub
                    End If

                    ' Child lines are removed before the inward header, in the same order as the
                    ' outward case.
                    SqlHelper.ExecuteNonQuery(Cnn.ConnectionString, CommandType.Text, "Delete From TBL_InwardSubTran where TranID = " & CDec(dtgMainGrid.Item("TranID", dtgMainGrid.SelectedRows.Item(0).Index).Value))
                    SqlHelper.ExecuteNonQuery(Cnn.ConnectionString, CommandType.Text, "Delete From TBL_InwardMainTran where TranID = " & CDec(dtgMainGrid.Item("TranID", dtgMainGrid.SelectedRows.Item(0).Index).Value))
            End Select
        End If

        ' Runs after a completed delete and also after a No answer.
        SetGrid()
        SetCMS()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The Authorize item has no logic of its own. It opens the authorisation editor through
    ''' Modify, which is the only case it can reach because the item is shown only in "Outward
    ''' Autho" mode.
    ''' </summary>
    Private Sub OutwoedEntryToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OutwoedEntryToolStripMenuItem.Click
        mnuModify_Click(sender, New System.EventArgs())
    End Sub

    ''' <summary>
    ''' Sends the Delete key to the same delete handler as the menu item.
    ''' </summary>
    Private Sub dtgMainGrid_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtgMainGrid.KeyDown
        If e.KeyCode = Keys.Delete Then
            ' Checks the current cell's row, while the delete handler checks SelectedRows. After
            ' ClearSelection a current row can exist with nothing selected, and the handler then
            ' asks the user to select a record.
            If dtgMainGrid.CurrentRow Is Nothing Then
                MsgBox("Select Record to Modify", MsgBoxStyle.Information)
                Exit Sub
            End If
            mnuDelete_Click(sender, New System.EventArgs())
        End If
    End Sub

    ''' <summary>
    ''' Double-clicking a data row acts like Modify. A header double-click, which has row index -1,
    ''' is ignored.
    ''' </summary>
    Private Sub dtgMainGrid_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dtgMainGrid.CellDoubleClick
        If e.RowIndex = -1 Then
            Exit Sub
        End If
        mnuModify_Click(sender, New System.EventArgs())
    End Sub

    ''' <summary>
    ''' Selects the row under a right-click so the context-menu actions, which read SelectedRows,
    ''' act on the row the user clicked. Header clicks are ignored.
    ''' </summary>
    Private Sub dtgMainGrid_CellMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dtgMainGrid.CellMouseDown
        If e.RowIndex = -1 Then
            Exit Sub
        End If

        If e.Button = MouseButtons.Right Then
            dtgMainGrid.Rows.Item(e.RowIndex).Selected = True
        End If
    End Sub

    ''' <summary>
    ''' Printing goes through Modify, which opens the print form in "M" mode for the selected row in
    ''' print mode.
    ''' </summary>
    Private Sub mnuPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPrint.Click
        mnuModify_Click(sender, New System.EventArgs())
    End Sub

    ''' <summary>
    ''' Each date item fixes the check marks first, because SetGrid reads the Checked states to pick
    ''' the WHERE clause. The menu layout is not changed here, so SetCMS is not called.
    ''' </summary>
    Private Sub mnuToday_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToday.Click
        Me.ChangeDateSelection(mnuToday)
        SetGrid()
    End Sub

    ''' <summary>
    ''' Reloads with the seven-day window described in SetGrid.
    ''' </summary>
    Private Sub mnuWeek_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuWeek.Click
        Me.ChangeDateSelection(mnuWeek)
        SetGrid()
    End Sub

    ''' <summary>
    ''' Reloads with only the site filter, or authorised-only in print mode.
    ''' </summary>
    Private Sub mnuAllRecords_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAllRecords.Click
        Me.ChangeDateSelection(mnuAllRecords)
        SetGrid()
    End Sub

    ''' <summary>
    ''' With no bound data the toggle changes only its check mark and leaves the grid sizing alone.
    ''' </summary>
    Private Sub mnuAutoSizeColumns_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAutoSizeColumns.Click
        If dtgMainGrid.DataSource Is Nothing Then Exit Sub

        ' CheckOnClick has already flipped the check before this runs, so checked means stretch
        ' columns to fill the grid and unchecked means size each column to its widest cell.
        ' Setting Checked again keeps the same value.
        If mnuAutoSizeColumns.Checked = True Then
            dtgMainGrid.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
            mnuAutoSizeColumns.Checked = True
        Else
            dtgMainGrid.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
            mnuAutoSizeColumns.Checked = False
        End If
    End Sub
End Class
