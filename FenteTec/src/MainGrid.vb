''' <summary>
''' Edits the per-form control settings stored in tblDynamicControlSettings for one of the four
''' forms chosen by mFormID, with one grid row per control under a frozen caption row.
''' Fill_Data_On_Load must run after mFormID is set. It calls FillGrid, which loads the rows through
''' BindGrid and hides and locks the bookkeeping columns in SetDefaultStyle. FillGrid then builds
''' combo or check box cells with FillGridCombo and sets what may be edited with
''' ChangeColourProperty. Cell Tags hold the ids and visibility flags that btnUpdate and btnDefault
''' write back, and mIsEdit silences the value-changed handler while the grid is rebuilt.
''' </summary>
Public Class MainGrid

#Region "Variable Declaration"
    ''' <summary>
    ''' While True, DataGridView1_CellValueChanged returns at once. This keeps the cell writes made
    ''' by FillGrid, btnUpdate_Click and btnDefault_Click from overwriting Tags or reloading
    ''' picklists.
    ''' </summary>
    Dim mIsEdit As Boolean
    ''' <summary>
    ''' Chooses the settings rows (FormID in the query), the titles, the picklist queries and the
    ''' form opened by btnShowForm; only 1 to 4 have branches, and it must be set before
    ''' Fill_Data_On_Load because FillGrid reads it.
    ''' </summary>
    Public mFormID As Integer
    ''' <summary>
    ''' Back colour for locked cells. It is unset until Fill_Data_On_Load makes it Silver, and
    ''' BindGrid, SetDefaultStyle and ChangeColourProperty all read it, so that assignment has to
    ''' come before FillGrid.
    ''' </summary>
    Private mReadOnlyColor As Color
    ''' <summary>
    ''' Cell that NextControl is currently testing; each recursive call overwrites it.
    ''' </summary>
    Dim vNextCell As DataGridViewCell
#End Region
#Region "Form Events"
    Private Sub MainGrid_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
    End Sub
    Private Sub MainGrid_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub
#End Region
#Region "Methods"
    ''' <summary>
    ''' Entry point for showing the grid: the Load and Activated handlers do no setup, so whoever
    ''' opens this form sets mFormID and then calls this. For an mFormID outside 1 to 4 the grid
    ''' still fills from the query, but the window text, Tag and label keep their designer values.
    ''' </summary>
    Public Sub Fill_Data_On_Load()
        WindowState = FormWindowState.Maximized
        mReadOnlyColor = Color.Silver
        pnlMain.Width = Width - 5
        ' mIsEdit is raised around FillGrid so that the many cell writes made while building rows
        ' do not run the CellValueChanged logic, which would replace Tags and reload picklists
        ' part way through the build.
        mIsEdit = True
        FillGrid()
        mIsEdit = False

        ' Text and Tag get the name with a Custom suffix, while the label shows the plain name.
        Select Case mFormID
            Case 1
                Me.Text = "Long Duration GatePass Custom"
                Me.Tag = "Long Duration GatePass Custom"
                lblFormName.Text = "Long Duration GatePass"
            Case 2
                Me.Text = "Authorization Custom"
                Me.Tag = "Authorization Custom"
                lblFormName.Text = "Authorization"
            Case 3
                Me.Text = "GatePass With No Authorization Custom"
                Me.Tag = "GatePass With No Authorization Custom"
                lblFormName.Text = "GatePass With No Authorization"
            Case 4
                Me.Text = "GatePass With Authorization Custom"
                Me.Tag = "GatePass With  Authorization Custom"
                lblFormName.Text = "GatePass With Authorization"
        End Select
    End Sub
    ''' <summary>
    ''' Reloads the grid from the database and then decorates each data row according to its control
    ''' types. Row 0 is the caption row added by BindGrid, so the loop starts at 1: three settings
    ''' records give grid rows 0 to 3, and the loop visits 1, 2 and 3. Any exception is caught
    ''' without a message, and the rows not yet reached keep the state that BindGrid and
    ''' SetDefaultStyle gave them.
    ''' </summary>
    Private Sub FillGrid()
        Dim mds As DataSet
        Dim vQuery As String
        Dim iRow As Integer
        Try
            vQuery = ""
            mds = New DataSet

            ' Deleted settings are left out, and SEQUENCE fixes the row order, which is the order
            ' in which the grid lists the controls.
            vQuery = " Select * from tblDynamicControlSettings where FormID = " & mFormID & " and Isdeleted=0 ORDER BY SEQUENCE"
            mds = clsFunctions.FillDataset(vQuery)
            ' BindGrid rebuilds the rows before SetDefaultStyle styles their columns. When
            ' FillDataset gives Nothing, neither runs and the loop below walks whatever rows the
            ' grid already held.
            If Not (mds Is Nothing) Then
                BindGrid(mds)
                SetDefaultStyle()
            End If

            For iRow = 1 To DataGridView1.Rows.Count - 1
                With DataGridView1.Rows.Item(iRow)
                    ' The label half of a row is set up from CompulsaryField1 and the VisibleName
                    ' flag, with vIsLabel True so that Name1 and VisibleName are the cells
                    ' changed.
                    If .Cells("ControlType1").Value = "LABEL" Then
                        ChangeColourProperty(iRow, .Cells("CompulsaryField1").Value, .Cells("VisibleName").Value, True)
                    End If
                    ' Value-side types that keep a plain text cell only need their editability
                    ' set, from CompulsaryField2 and the VisibleValue flag.
                    If .Cells("ControlType2").Value = "TEXTBOX" Or .Cells("ControlType2").Value = "DATETIMEPICKER" Then
                        ChangeColourProperty(iRow, .Cells("CompulsaryField2").Value, .Cells("VisibleValue").Value)
                    End If
                    ' FillGridCombo replaces the Value and DefaultValue cells with new cell
                    ' objects, so it must run before ChangeColourProperty; styling applied first
                    ' would be lost with the discarded cells. The DefaultValue call also leaves
                    ' the default id in that cell's Tag, which btnDefault_Click writes back.
                    If .Cells("ControlType2").Value = "COMBOBOX" Then
                        FillGridCombo("COMBOBOX", iRow, .Cells("Value").Value, "Value", .Cells("ControlName2").Value)
                        FillGridCombo("COMBOBOX", iRow, .Cells("DefaultValue").Value, "DefaultValue", .Cells("ControlName2").Value)
                        ChangeColourProperty(iRow, .Cells("CompulsaryField2").Value, .Cells("VisibleValue").Value)
                    End If
                    ' Check box rows get check box cells in both Value and DefaultValue, each
                    ' holding a Boolean parsed from the stored text, before editability is
                    ' applied.
                    If .Cells("ControlType2").Value = "CHECKBOX" Then
                        FillGridCombo("CHECKBOX", iRow, .Cells("Value").Value, "Value", .Cells("ControlName2").Value)
                        FillGridCombo("CHECKBOX", iRow, .Cells("DefaultValue").Value, "DefaultValue", .Cells("ControlName2").Value)
                        ChangeColourProperty(iRow, .Cells("CompulsaryField2").Value, .Cells("VisibleValue").Value)
                    End If
                    ' BUTTON, PICTUREBOX, GROUPBOX and PANEL rows are handled like text rows: only
                    ' editability and the visibility cell are set.
                    If .Cells("ControlType2").Value = "BUTTON" Then
                        ChangeColourProperty(iRow, .Cells("CompulsaryField2").Value, .Cells("VisibleValue").Value)
                    End If

                    If .Cells("ControlType2").Value = "PICTUREBOX" Then
                        ChangeColourProperty(iRow, .Cells("CompulsaryField2").Value, .Cells("VisibleValue").Value)
                    End If
                    If .Cells("ControlType2").Value = "GROUPBOX" Then
                        ChangeColourProperty(iRow, .Cells("CompulsaryField2").Value, .Cells("VisibleValue").Value)
                    End If
                    If .Cells("ControlType2").Value = "PANEL" Then
                        ChangeColourProperty(iRow, .Cells("CompulsaryField2").Value, .Cells("VisibleValue").Value)
                    End If
                End With
            Next
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds every grid row from the first table of the dataset: a caption row at index 0, then
    ''' one row per settings record, so record i lands in grid row i + 1. Each Rows.Add(1) raises
    ''' RowsAdded, which hooks that row's cell collection before any of its cells is replaced. A
    ''' dataset with no tables or a missing column throws; the message is shown in a box and the
    ''' grid stays partly filled.
    ''' </summary>
    Private Sub BindGrid(ByVal mds As DataSet)
        Dim dtr As DataTable
        Dim i, j As Integer
        Try
            'Clear the Grid
            DataGridView1.Rows.Clear()
            dtr = mds.Tables(0)

            ' The caption row is added before the data so that it takes index 0 and can be frozen
            ' at the top.
            DataGridView1.Rows.Add(1)
            ' The caption cells are swapped for text box cells so that they can hold the words
            ' Label and Value, whatever cell type the column gives its other rows.
            DataGridView1.Rows(0).Cells("VisibleName") = New DataGridViewTextBoxCell
            DataGridView1.Rows(0).Cells("VisibleName").Value = "Label"
            DataGridView1.Rows(0).Cells("VisibleValue") = New DataGridViewTextBoxCell
            DataGridView1.Rows(0).Cells("VisibleValue").Value = "Value"
            ' Every caption cell is locked and left aligned. The two caption cells get a dark grey
            ' background with bold Verdana text, and the rest take mReadOnlyColor.
            For j = 0 To DataGridView1.Columns.Count - 1
                DataGridView1.Rows(0).Cells(j).ReadOnly = True
                DataGridView1.Rows(0).Cells(j).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                If DataGridView1.Rows(0).Cells(j).OwningColumn.Name = "VisibleName" Or DataGridView1.Rows(0).Cells(j).OwningColumn.Name = "VisibleValue" Then
                    DataGridView1.Rows(0).Cells(j).Style.BackColor = Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
                    DataGridView1.Rows(0).Cells(j).Style.Font = New Font("Verdana", 9.75!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte), True)
                    DataGridView1.Rows(0).Cells(j).Style.ForeColor = SystemColors.ActiveCaptionText
                Else
                    DataGridView1.Rows(0).Cells(j).Style.BackColor = mReadOnlyColor
                End If
            Next
            ' Freezing keeps the caption row in view while the data rows scroll beneath it.
            DataGridView1.Rows(0).Frozen = True
            For i = 0 To dtr.Rows.Count - 1
                DataGridView1.Rows.Add(1)
                ' Every field is copied as text with ToString, so a DBNull arrives as an empty
                ' string and numbers and flags arrive in their string forms.
                DataGridView1.Rows(i + 1).Cells("ControlId").Value = dtr.Rows(i)("ControlId").ToString
                DataGridView1.Rows(i + 1).Cells("DisplayName").Value = dtr.Rows(i)("DisplayName").ToString
                DataGridView1.Rows(i + 1).Cells("FieldType").Value = dtr.Rows(i)("FieldType").ToString
                DataGridView1.Rows(i + 1).Cells("ControlName1").Value = dtr.Rows(i)("ControlName1").ToString
                DataGridView1.Rows(i + 1).Cells("ControlType1").Value = dtr.Rows(i)("ControlType1").ToString
                DataGridView1.Rows(i + 1).Cells("Name1").Value = dtr.Rows(i)("Name1").ToString

                ' The visibility flags go into both Value and Tag. The Tag is the copy that
                ' btnUpdate_Click saves, and ChangeColourProperty or CellValueChanged later
                ' replace it with a Boolean when the flag is locked or toggled.
                DataGridView1.Rows(i + 1).Cells("VisibleName").Value = dtr.Rows(i)("VisibleName").ToString
                DataGridView1.Rows(i + 1).Cells("VisibleName").Tag = dtr.Rows(i)("VisibleName").ToString
                DataGridView1.Rows(i + 1).Cells("DefaultName").Value = dtr.Rows(i)("DefaultName").ToString
                DataGridView1.Rows(i + 1).Cells("CompulsaryName").Value = dtr.Rows(i)("CompulsaryName").ToString
                DataGridView1.Rows(i + 1).Cells("ControlName2").Value = dtr.Rows(i)("ControlName2").ToString
                DataGridView1.Rows(i + 1).Cells("ControlType2").Value = dtr.Rows(i)("ControlType2").ToString
                DataGridView1.Rows(i + 1).Cells("Value").Value = dtr.Rows(i)("Value").ToString
                DataGridView1.Rows(i + 1).Cells("VisibleValue").Value = dtr.Rows(i)("VisibleValue").ToString
                DataGridView1.Rows(i + 1).Cells("VisibleValue").Tag = dtr.Rows(i)("VisibleValue").ToString()
                DataGridView1.Rows(i + 1).Cells("Defaultvalue").Value = dtr.Rows(i)("Defaultvalue").ToString
                DataGridView1.Rows(i + 1).Cells("CompulsaryValue").Value = dtr.Rows(i)("CompulsaryValue").ToString
                DataGridView1.Rows(i + 1).Cells("FormID").Value = dtr.Rows(i)("FormID").ToString
                DataGridView1.Rows(i + 1).Cells("CompulsaryField1").Value = dtr.Rows(i)("CompulsaryField1").ToString
                DataGridView1.Rows(i + 1).Cells("CompulsaryField2").Value = dtr.Rows(i)("CompulsaryField2").ToString()

            Next
            ' These three Fill columns share whatever width the other visible columns leave.
            DataGridView1.Columns("DisplayName").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            DataGridView1.Columns("ControlName1").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            DataGridView1.Columns("Value").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            dtr = Nothing
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Hides the bookkeeping columns, locks every column the user must not type into, and renames
    ''' three headers. It works on columns rather than cells, so per-cell settings made later by
    ''' ChangeColourProperty take precedence for their cells. The visible columns left include
    ''' DisplayName, FieldType, Name1, Value and VisibleValue.
    ''' </summary>
    Private Sub SetDefaultStyle()
        Try
            ' Columns are named as the designer spells them: Mono finds a column by its exact name.

            DataGridView1.Columns.Item("ControlId").Visible = False
            DataGridView1.Columns.Item("ControlName1").Visible = False
            DataGridView1.Columns.Item("ControlType1").Visible = False
            DataGridView1.Columns.Item("CompulsaryName").Visible = False
            DataGridView1.Columns.Item("ControlName2").Visible = False
            DataGridView1.Columns.Item("ControlType2").Visible = False

            DataGridView1.Columns.Item("CompulsaryValue").Visible = False
            DataGridView1.Columns.Item("FormID").Visible = False
            DataGridView1.Columns.Item("DefaultName").Visible = False
            DataGridView1.Columns.Item("Defaultvalue").Visible = False
            DataGridView1.Columns.Item("CompulsaryField1").Visible = False
            DataGridView1.Columns.Item("CompulsaryField2").Visible = False


            ' VisibleName is hidden, but its Tag is still read by ChangeColourProperty and written
            ' by btnUpdate_Click, so the label's visibility flag keeps its stored value through
            ' saves.
            DataGridView1.Columns.Item("VisibleName").Visible = False

            DataGridView1.Columns.Item("ControlId").ReadOnly = True
            DataGridView1.Columns.Item("ControlName1").ReadOnly = True
            DataGridView1.Columns.Item("ControlType1").ReadOnly = True

            DataGridView1.Columns.Item("CompulsaryName").ReadOnly = True
            DataGridView1.Columns.Item("ControlName2").ReadOnly = True
            DataGridView1.Columns.Item("ControlType2").ReadOnly = True


            DataGridView1.Columns.Item("CompulsaryValue").ReadOnly = True
            DataGridView1.Columns.Item("FormID").ReadOnly = True
            DataGridView1.Columns.Item("DefaultName").ReadOnly = True
            DataGridView1.Columns.Item("Defaultvalue").ReadOnly = True
            DataGridView1.Columns.Item("CompulsaryField1").ReadOnly = True
            DataGridView1.Columns.Item("CompulsaryField2").ReadOnly = True

            DataGridView1.Columns.Item("FieldType").ReadOnly = True
            DataGridView1.Columns.Item("VisibleName").ReadOnly = True

            ' These column defaults apply only where a cell has no back colour of its own, so the
            ' caption cells keep the colours BindGrid gave them.
            DataGridView1.Columns.Item("DisplayName").DefaultCellStyle.BackColor = mReadOnlyColor
            DataGridView1.Columns.Item("DefaultName").DefaultCellStyle.BackColor = mReadOnlyColor
            DataGridView1.Columns.Item("Defaultvalue").DefaultCellStyle.BackColor = mReadOnlyColor
            DataGridView1.Columns.Item("FieldType").DefaultCellStyle.BackColor = mReadOnlyColor

            DataGridView1.Columns.Item("DisplayName").ReadOnly = True
            DataGridView1.Columns.Item("DefaultName").ReadOnly = True
            DataGridView1.Columns.Item("Defaultvalue").ReadOnly = True
            DataGridView1.Columns.Item("FieldType").ReadOnly = True

            ' Only the header captions change; the column names used throughout the code stay the
            ' same.
            DataGridView1.Columns.Item("DisplayName").HeaderText = "Control Name"
            DataGridView1.Columns.Item("Name1").HeaderText = "Label"
            DataGridView1.Columns.Item("VisibleValue").HeaderText = "Show/Hide"
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Turns one cell into a combo or check box cell. For a combo it chooses a query by mFormID and
    ''' control name, inserts a Select row with id 0 at the top of the result and binds a new
    ''' DataGridViewComboBoxCell. It then looks vSelectedValue up as an id: the cell's Value gets
    ''' the display text and its Tag the id. vCondition is pasted into the SQL unchanged, so it must
    ''' suit its query: a leading and where the query already has a where, and a leading WHERE where
    ''' it has none.
    ''' </summary>
    Private Sub FillGridCombo(ByVal vControlType As String, ByVal iRow As Integer, ByVal vSelectedValue As String, ByVal vColumnName As String, ByVal vControlName As String, Optional ByVal vCondition As String = "")
        Dim vQuery As String
        Dim mds As DataSet
        Dim vDisplayName As String
        Dim vValueMember As String
        Dim vFilterCondition As String
        Try
            vQuery = ""
            vValueMember = ""
            vDisplayName = ""
            vFilterCondition = ""
            ' Forms 1 to 3 handle combo and check box types and form 4 handles only check boxes;
            ' any other mFormID or control type leaves the cell untouched.
            Select Case mFormID
                Case 1
                    Select Case vControlType
                        Case "COMBOBOX"
                            Select Case vControlName
                                Case "cmbOrganization"
                                    ' Here vCondition follows the table name directly, so a caller
                                    ' has to supply it with its own WHERE; FillGrid passes none.
                                    vQuery = " Select * from tbl_ExternalCompany " & vCondition & " order by ExtCompanyName"
                                    vValueMember = "ExtCompanyId"
                                    vDisplayName = "ExtCompanyName"
                                    ' The filter uses DataTable.Select syntax, not SQL, and runs
                                    ' on the loaded rows. A vSelectedValue of 12 gives
                                    ' ExtCompanyId=12. An empty value ends the filter at the
                                    ' equals sign, Select throws, and the catch leaves the new
                                    ' combo cell with no Value or Tag.
                                    vFilterCondition = "ExtCompanyId=" & vSelectedValue
                                Case "cmbPersonTomeet"
                                    ' This query ignores vCondition and has no active-user test,
                                    ' so form 1 always lists every user.
                                    vQuery = " Select UserId, EmpFullName from tbl_Users  Order by EmpFullName"
                                    vValueMember = "UserId"
                                    vDisplayName = "EmpFullName"
                                    vFilterCondition = "UserId=" & vSelectedValue
                                Case "cmbVisitorType"
                                    vQuery = " Select Distinct CategoryName,CategoryId from tbl_Categories where categorytype = 'Visitor Type' " & vCondition & "order by CategoryName"
                                    vValueMember = "CategoryId"
                                    vDisplayName = "CategoryName"
                                    vFilterCondition = "CategoryId=" & vSelectedValue
                                Case "cmbVisitType"
                                    vQuery = " Select Distinct CategoryName,CategoryId from tbl_Categories where categorytype = 'Visit Type' " & vCondition & " order by CategoryName"
                                    vValueMember = "CategoryId"
                                    vDisplayName = "CategoryName"
                                    vFilterCondition = "CategoryId=" & vSelectedValue
                                Case "cmbPurpose"
                                    vQuery = " Select Distinct CategoryName,CategoryId from tbl_Categories where categorytype = 'Visit Purpose' " & vCondition & " order by CategoryName"
                                    vValueMember = "CategoryId"
                                    vDisplayName = "CategoryName"
                                    vFilterCondition = "CategoryId=" & vSelectedValue
                            End Select
                            ' A control name that matched no Case leaves vQuery as an empty
                            ' string, and that is still passed to clsFunctions.FillDataset.
                            mds = clsFunctions.FillDataset(vQuery)
                            'Fill the Data to Department CombBox
                            If Not (mds Is Nothing) Then
                                If mds.Tables.Count > 0 Then
                                    Dim vDepartmentCombo As New DataGridViewComboBoxCell
                                    DataGridView1.Item(vColumnName, iRow) = New DataGridViewComboBoxCell
                                    Dim drNewRow As DataRow
                                    ' The Select row is added in memory only, with id 0, and
                                    ' always heads the list; an id of 0, or an id not found in the
                                    ' list, selects it (Value Select, Tag 0).
                                    drNewRow = mds.Tables(0).NewRow
                                    drNewRow(vDisplayName) = "Select"
                                    drNewRow(vValueMember) = "0"
                                    mds.Tables(0).Rows.InsertAt(drNewRow, 0)
                                    drNewRow = Nothing
                                    vDepartmentCombo.DataSource = mds.Tables(0)
                                    vDepartmentCombo.ValueMember = vValueMember
                                    vDepartmentCombo.DisplayMember = vDisplayName


                                    ' The bound cell is placed in the grid before the lookup, so
                                    ' the Value and Tag set below land on the cell that is now in
                                    ' the grid.
                                    DataGridView1.Item(vColumnName, iRow) = vDepartmentCombo
                                    ' Example: a stored Value of 7 gives the filter CategoryId=7.
                                    ' If that row is named Reception, the cell shows Reception and
                                    ' its Tag holds 7, which btnUpdate_Click saves as the combo's
                                    ' Value.
                                    Dim drr As DataRow() = mds.Tables(0).Select(vFilterCondition)
                                    If drr.Length > 0 Then
                                        DataGridView1.Item(vColumnName, iRow).Value = drr(0)(vDisplayName).ToString
                                        DataGridView1.Item(vColumnName, iRow).Tag = drr(0)(vValueMember).ToString
                                    Else
                                        DataGridView1.Item(vColumnName, iRow).Value = "Select"
                                        DataGridView1.Item(vColumnName, iRow).Tag = "0"
                                    End If
                                End If
                            End If
                        ' The check state is read by exact text: only the string True gives a
                        ' ticked box, while False, 1, an empty string or any other text gives an
                        ' unticked one. Value and Tag receive the same Boolean.
                        Case "CHECKBOX"
                            'Fill the State Property
                            DataGridView1.Item(vColumnName, iRow) = New DataGridViewCheckBoxCell
                            If vSelectedValue = "True" Then
                                DataGridView1.Rows(iRow).Cells(vColumnName).Value = True
                                DataGridView1.Rows(iRow).Cells(vColumnName).Tag = True
                            Else
                                DataGridView1.Rows(iRow).Cells(vColumnName).Value = False
                                DataGridView1.Rows(iRow).Cells(vColumnName).Tag = False
                            End If
                    End Select
                Case 2
                    Select Case vControlType
                        Case "COMBOBOX"
                            Select Case vControlName
                                Case "CMBMainDepartment"
                                    vQuery = " Select Distinct CategoryName,CategoryId from tbl_Categories where categorytype = 'Department' " & vCondition & "  order by CategoryName"
                                    vValueMember = "CategoryId"
                                    vDisplayName = "CategoryName"
                                    vFilterCondition = "CategoryId=" & vSelectedValue
                                Case "cmbPersonTomeet"
                                    ' vCondition is appended after the isActive test, which is why
                                    ' the department filter built in
                                    ' DataGridView1_CellValueChanged begins with and. Unlike form
                                    ' 1, this list holds only active users.
                                    vQuery = " Select UserId, EmpFullName from tbl_Users where isActive = 'True' " & vCondition & "  Order by EmpFullName"
                                    vValueMember = "UserId"
                                    vDisplayName = "EmpFullName"
                                    vFilterCondition = "UserId=" & vSelectedValue
                                Case "cmbMeetingLocation"
                                    vQuery = " Select Distinct CategoryName,CategoryId from tbl_Categories where categorytype = 'Meeting Location' " & vCondition & " order by CategoryName"
                                    vValueMember = "CategoryId"
                                    vDisplayName = "CategoryName"
                                    vFilterCondition = "CategoryId=" & vSelectedValue
                                Case "cmbVisitType"
                                    vQuery = " Select Distinct CategoryName,CategoryId from tbl_Categories where categorytype = 'Visit Type' " & vCondition & " order by CategoryName"
                                    vValueMember = "CategoryId"
                                    vDisplayName = "CategoryName"
                                    vFilterCondition = "CategoryId=" & vSelectedValue
                                Case "cmbOrganization"
                                    vQuery = " Select * from tbl_ExternalCompany " & vCondition & " order by ExtCompanyName"
                                    vValueMember = "ExtCompanyId"
                                    vDisplayName = "ExtCompanyName"
                                    vFilterCondition = "ExtCompanyId=" & vSelectedValue

                                Case "cmbVisitorName"
                                    ' With no where of its own, this query takes the WHERE
                                    ' COMPANYid clause that DataGridView1_CellValueChanged builds
                                    ' when the organisation changes.
                                    vQuery = " select distinct VM.VisitorId,VM.VisitorName from tbl_VisitorMaster VM " & vCondition & " order by VisitorName"
                                    vValueMember = "VisitorId"
                                    vDisplayName = "VisitorName"
                                    vFilterCondition = "VisitorId=" & vSelectedValue
                                Case "cmbVisitorType"
                                    vQuery = " Select Distinct CategoryName,CategoryId from tbl_Categories where categorytype = 'Visitor Type' " & vCondition & " order by CategoryName"
                                    vValueMember = "CategoryId"
                                    vDisplayName = "CategoryName"
                                    vFilterCondition = "CategoryId=" & vSelectedValue
                                Case "cmbPurpose"
                                    vQuery = " Select Distinct CategoryName,CategoryId from tbl_Categories where categorytype = 'Visit Purpose' " & vCondition & " order by CategoryName"
                                    vValueMember = "CategoryId"
                                    vDisplayName = "CategoryName"
                                    vFilterCondition = "CategoryId=" & vSelectedValue
                                Case "cmbAddress"
                                    ' A vCondition here also has to begin with WHERE; FillGrid
                                    ' passes none, so every address is listed.
                                    vQuery = " select CA.AddressId, CA.ExtCompanyAddress from tbl_CompanyAddresses CA " & vCondition & " order by ExtCompanyAddress"
                                    vValueMember = "AddressId"
                                    vDisplayName = "ExtCompanyAddress"
                                    vFilterCondition = "AddressId=" & vSelectedValue
                            End Select
                            mds = clsFunctions.FillDataset(vQuery)
                            'Fill the Data to Department CombBox
                            If Not (mds Is Nothing) Then
                                If mds.Tables.Count > 0 Then
                                    Dim vDepartmentCombo As New DataGridViewComboBoxCell
                                    DataGridView1.Item(vColumnName, iRow) = New DataGridViewComboBoxCell
                                    Dim drNewRow As DataRow
                                    drNewRow = mds.Tables(0).NewRow
                                    drNewRow(vDisplayName) = "Select"
                                    drNewRow(vValueMember) = "0"
                                    mds.Tables(0).Rows.InsertAt(drNewRow, 0)
                                    drNewRow = Nothing
                                    vDepartmentCombo.DataSource = mds.Tables(0)
                                    vDepartmentCombo.ValueMember = vValueMember
                                    vDepartmentCombo.DisplayMember = vDisplayName
                                    ' Forms 2 and 3 draw the combo with its drop-down button
                                    ' always visible; form 1 keeps the default display style.
                                    vDepartmentCombo.DisplayStyle = DataGridViewComboBoxDisplayStyle.ComboBox

                                    DataGridView1.Item(vColumnName, iRow) = vDepartmentCombo
                                    Dim drr As DataRow() = mds.Tables(0).Select(vFilterCondition)
                                    If drr.Length > 0 Then
                                        DataGridView1.Item(vColumnName, iRow).Value = drr(0)(vDisplayName).ToString
                                        DataGridView1.Item(vColumnName, iRow).Tag = drr(0)(vValueMember).ToString
                                    Else
                                        DataGridView1.Item(vColumnName, iRow).Value = "Select"
                                        DataGridView1.Item(vColumnName, iRow).Tag = "0"
                                    End If
                                End If
                            End If
                        Case "CHECKBOX"
                            'Fill the State Property
                            DataGridView1.Item(vColumnName, iRow) = New DataGridViewCheckBoxCell
                            If vSelectedValue = "True" Then
                                DataGridView1.Rows(iRow).Cells(vColumnName).Value = True
                                DataGridView1.Rows(iRow).Cells(vColumnName).Tag = True
                            Else
                                DataGridView1.Rows(iRow).Cells(vColumnName).Value = False
                                DataGridView1.Rows(iRow).Cells(vColumnName).Tag = False
                            End If
                    End Select
                Case 3
                    Select Case vControlType
                        Case "COMBOBOX"
                            Select Case vControlName
                                Case "CMBMainDepartment"
                                    ' The union adds an <ALL> entry with id 0, and its leading
                                    ' space sorts it ahead of the names. The Select row, also id
                                    ' 0, is inserted above it, so an id of 0 matches Select first
                                    ' and the cell shows Select rather than <ALL>.
                                    vQuery = " Select Distinct CategoryName,CategoryId from tbl_Categories where categorytype = 'Department' Union Select ' <ALL>', 0 order by CategoryName"
                                    vValueMember = "CategoryId"
                                    vDisplayName = "CategoryName"
                                    vFilterCondition = "CategoryId=" & vSelectedValue
                                Case "cmbMeetingLocation"
                                    vQuery = " Select Distinct CategoryName,CategoryId from tbl_Categories where categorytype = 'Meeting Location' " & vCondition & " order by CategoryName"
                                    vValueMember = "CategoryId"
                                    vDisplayName = "CategoryName"
                                    vFilterCondition = "CategoryId=" & vSelectedValue
                                Case "cmbVisitType"
                                    ' Apart from the meeting location list, the form 3 queries
                                    ' take no vCondition.
                                    vQuery = " Select Distinct CategoryName,CategoryId from tbl_Categories where categorytype = 'Visit Type' order by CategoryName"
                                    vValueMember = "CategoryId"
                                    vDisplayName = "CategoryName"
                                    vFilterCondition = "CategoryId=" & vSelectedValue
                                Case "cmbOrganization"
                                    vQuery = " Select * from tbl_ExternalCompany order by ExtCompanyName"
                                    vValueMember = "ExtCompanyId"
                                    vDisplayName = "ExtCompanyName"
                                    vFilterCondition = "ExtCompanyId=" & vSelectedValue
                                Case "cmbVisitorType"
                                    vQuery = " Select Distinct CategoryName,CategoryId from tbl_Categories where categorytype = 'Visitor Type' order by CategoryName"
                                    vValueMember = "CategoryId"
                                    vDisplayName = "CategoryName"
                                    vFilterCondition = "CategoryId=" & vSelectedValue
                                Case "cmbPurpose"
                                    vQuery = " Select Distinct CategoryName,CategoryId from tbl_Categories where categorytype = 'Visit Purpose' order by CategoryName"
                                    vValueMember = "CategoryId"
                                    vDisplayName = "CategoryName"
                                    vFilterCondition = "CategoryId=" & vSelectedValue
                            End Select
                            mds = clsFunctions.FillDataset(vQuery)
                            'Fill the Data to Department CombBox
                            If Not (mds Is Nothing) Then
                                If mds.Tables.Count > 0 Then
                                    Dim vDepartmentCombo As New DataGridViewComboBoxCell
                                    DataGridView1.Item(vColumnName, iRow) = New DataGridViewComboBoxCell
                                    Dim drNewRow As DataRow
                                    drNewRow = mds.Tables(0).NewRow
                                    drNewRow(vDisplayName) = "Select"
                                    drNewRow(vValueMember) = "0"
                                    mds.Tables(0).Rows.InsertAt(drNewRow, 0)
                                    drNewRow = Nothing
                                    vDepartmentCombo.DataSource = mds.Tables(0)
                                    vDepartmentCombo.ValueMember = vValueMember
                                    vDepartmentCombo.DisplayMember = vDisplayName
                                    vDepartmentCombo.DisplayStyle = DataGridViewComboBoxDisplayStyle.ComboBox

                                    DataGridView1.Item(vColumnName, iRow) = vDepartmentCombo
                                    Dim drr As DataRow() = mds.Tables(0).Select(vFilterCondition)
                                    If drr.Length > 0 Then
                                        DataGridView1.Item(vColumnName, iRow).Value = drr(0)(vDisplayName).ToString
                                        DataGridView1.Item(vColumnName, iRow).Tag = drr(0)(vValueMember).ToString
                                    Else
                                        DataGridView1.Item(vColumnName, iRow).Value = "Select"
                                        DataGridView1.Item(vColumnName, iRow).Tag = "0"
                                    End If
                                End If
                            End If
                        Case "CHECKBOX"
                            'Fill the State Property
                            DataGridView1.Item(vColumnName, iRow) = New DataGridViewCheckBoxCell
                            If vSelectedValue = "True" Then
                                DataGridView1.Rows(iRow).Cells(vColumnName).Value = True
                                DataGridView1.Rows(iRow).Cells(vColumnName).Tag = True
                            Else
                                DataGridView1.Rows(iRow).Cells(vColumnName).Value = False
                                DataGridView1.Rows(iRow).Cells(vColumnName).Tag = False
                            End If
                    End Select
                ' Form 4 rows of type COMBOBOX get no combo cell and keep the plain text loaded by
                ' BindGrid.
                Case 4
                    Select Case vControlType
                        Case "CHECKBOX"
                            'Fill the State Property
                            DataGridView1.Item(vColumnName, iRow) = New DataGridViewCheckBoxCell
                            If vSelectedValue = "True" Then
                                DataGridView1.Rows(iRow).Cells(vColumnName).Value = True
                                DataGridView1.Rows(iRow).Cells(vColumnName).Tag = True
                            Else
                                DataGridView1.Rows(iRow).Cells(vColumnName).Value = False
                                DataGridView1.Rows(iRow).Cells(vColumnName).Tag = False
                            End If
                    End Select
            End Select

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Sets which of a row's two cells can be edited from a mode of 1 to 4, read from
    ''' CompulsaryField1 or CompulsaryField2. The label side (vIsLabel True) works on Name1 and
    ''' VisibleName, the value side on Value and VisibleValue. Mode 1 locks both cells, mode 2 locks
    ''' the text but lets visibility be toggled, mode 3 opens the text but locks visibility, and
    ''' mode 4 opens both; any other number skips this part. A locked visibility cell becomes a text
    ''' cell whose only copy of the flag is its Tag.
    ''' </summary>
    Private Sub ChangeColourProperty(ByVal vRowID As Integer, ByVal vValue As Integer, ByVal vVisible As Boolean, Optional ByVal vIsLabel As Boolean = False)
        Try
            If vIsLabel = True Then
                Select Case vValue
                    Case 1
                        'Name
                        DataGridView1.Rows.Item(vRowID).Cells("Name1").ReadOnly = True
                        DataGridView1.Rows.Item(vRowID).Cells("Name1").Style.BackColor = mReadOnlyColor
                        'Value
                        DataGridView1.Rows.Item(vRowID).Cells("VisibleName") = New DataGridViewTextBoxCell
                        DataGridView1.Rows.Item(vRowID).Cells("VisibleNAme").ReadOnly = True
                        DataGridView1.Rows.Item(vRowID).Cells("VisibleNAme").Style.BackColor = mReadOnlyColor
                        DataGridView1.Rows.Item(vRowID).Cells("VisibleNAme").Tag = vVisible
                    Case 2
                        'Name
                        DataGridView1.Rows.Item(vRowID).Cells("Name1").ReadOnly = True
                        DataGridView1.Rows.Item(vRowID).Cells("Name1").Style.BackColor = mReadOnlyColor
                        'Value
                        DataGridView1.Rows.Item(vRowID).Cells("VisibleNAme").ReadOnly = False
                        DataGridView1.Rows.Item(vRowID).Cells("VisibleNAme").Style.BackColor = Color.White
                        DataGridView1.Rows.Item(vRowID).Cells("VisibleNAme").Value = vVisible
                    Case 3
                        'Name
                        DataGridView1.Rows.Item(vRowID).Cells("Name1").ReadOnly = False
                        DataGridView1.Rows.Item(vRowID).Cells("Name1").Style.BackColor = Color.White
                        'Value
                        DataGridView1.Rows.Item(vRowID).Cells("VisibleName") = New DataGridViewTextBoxCell
                        DataGridView1.Rows.Item(vRowID).Cells("VisibleNAme").ReadOnly = True
                        DataGridView1.Rows.Item(vRowID).Cells("VisibleNAme").Style.BackColor = mReadOnlyColor
                        DataGridView1.Rows.Item(vRowID).Cells("VisibleNAme").Tag = vVisible
                    Case 4
                        'Name
                        DataGridView1.Rows.Item(vRowID).Cells("Name1").ReadOnly = False
                        DataGridView1.Rows.Item(vRowID).Cells("Name1").Style.BackColor = Color.White
                        'Value
                        DataGridView1.Rows.Item(vRowID).Cells("VisibleNAme").ReadOnly = False
                        DataGridView1.Rows.Item(vRowID).Cells("VisibleNAme").Style.BackColor = Color.White
                        DataGridView1.Rows.Item(vRowID).Cells("VisibleNAme").Value = vVisible
                End Select
            Else
                Select Case vValue
                    Case 1
                        'Name
                        DataGridView1.Rows.Item(vRowID).Cells("Value").ReadOnly = True
                        DataGridView1.Rows.Item(vRowID).Cells("Value").Style.BackColor = mReadOnlyColor
                        'Value
                        DataGridView1.Rows.Item(vRowID).Cells("VisibleValue") = New DataGridViewTextBoxCell
                        DataGridView1.Rows.Item(vRowID).Cells("VisibleValue").ReadOnly = True
                        DataGridView1.Rows.Item(vRowID).Cells("VisibleValue").Style.BackColor = mReadOnlyColor
                        DataGridView1.Rows.Item(vRowID).Cells("VisibleValue").Tag = vVisible
                    Case 2
                        'Name
                        DataGridView1.Rows.Item(vRowID).Cells("Value").ReadOnly = True
                        DataGridView1.Rows.Item(vRowID).Cells("Value").Style.BackColor = mReadOnlyColor
                        'Value
                        DataGridView1.Rows.Item(vRowID).Cells("VisibleValue").ReadOnly = False
                        DataGridView1.Rows.Item(vRowID).Cells("VisibleValue").Style.BackColor = Color.White
                        DataGridView1.Rows.Item(vRowID).Cells("VisibleValue").Value = vVisible
                    Case 3
                        'Name
                        DataGridView1.Rows.Item(vRowID).Cells("Value").ReadOnly = False
                        DataGridView1.Rows.Item(vRowID).Cells("Value").Style.BackColor = Color.White
                        'Value
                        DataGridView1.Rows.Item(vRowID).Cells("VisibleValue") = New DataGridViewTextBoxCell
                        DataGridView1.Rows.Item(vRowID).Cells("VisibleValue").ReadOnly = True
                        DataGridView1.Rows.Item(vRowID).Cells("VisibleValue").Style.BackColor = mReadOnlyColor
                        DataGridView1.Rows.Item(vRowID).Cells("VisibleValue").Tag = vVisible
                    Case 4
                        'Name
                        DataGridView1.Rows.Item(vRowID).Cells("Value").ReadOnly = False
                        DataGridView1.Rows.Item(vRowID).Cells("Value").Style.BackColor = Color.White
                        'Value
                        DataGridView1.Rows.Item(vRowID).Cells("VisibleValue").ReadOnly = False
                        DataGridView1.Rows.Item(vRowID).Cells("VisibleValue").Style.BackColor = Color.White
                        DataGridView1.Rows.Item(vRowID).Cells("VisibleValue").Value = vVisible
                End Select
            End If

            ' These two follow-up checks run for both halves of the row whatever vIsLabel is, so a
            ' value-side call also redoes the label side. In modes 3 and 4 the text cell stays
            ' editable only while its visibility Tag reads as true. Example: CompulsaryField2 3
            ' with VisibleValue False makes Value white and editable above, then this block locks
            ' it again in silver because the Tag is False.
            With DataGridView1.Rows(vRowID)
                If .Cells("CompulsaryField1").Value = "3" Or .Cells("CompulsaryField1").Value = "4" Then
                    If .Cells("VisibleName").Tag Then
                        .Cells("NAME1").ReadOnly = False
                        .Cells("NAME1").Style.BackColor = Color.White
                    Else
                        .Cells("NAME1").ReadOnly = True
                        .Cells("NAME1").Style.BackColor = mReadOnlyColor
                    End If
                End If
            End With

            With DataGridView1.Rows(vRowID)
                If .Cells("CompulsaryField2").Value = "3" Or .Cells("CompulsaryField2").Value = "4" Then
                    ' In mode 4 this Tag is still the text BindGrid stored, so the test depends on
                    ' the late-bound conversion of True or False text to a Boolean.
                    If .Cells("VisibleValue").Tag Then
                        .Cells("Value").ReadOnly = False
                        .Cells("Value").Style.BackColor = Color.White
                    Else
                        .Cells("Value").ReadOnly = True
                        .Cells("Value").Style.BackColor = mReadOnlyColor
                    End If
                End If
            End With
        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "DataGrid1 Events "
    Private Sub DataGridView1_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellClick

    End Sub
    ''' <summary>
    ''' After a combo Value cell is edited, the row's combo is rebuilt around the chosen id so that
    ''' the cell shows the display text and its Tag carries the id. Example: picking the entry with
    ''' id 5 ends the edit with Value 5, FillGridCombo filters on id 5, and the Tag becomes 5, ready
    ''' for btnUpdate_Click.
    ''' </summary>
    Private Sub DataGridView1_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellEndEdit
        Dim vWhereCondition As String
        Try
            vWhereCondition = ""
            If DataGridView1.Rows.Count > 0 Then
                ' Row 0 is the caption row and is never rebuilt.
                If e.RowIndex > 0 Then
                    If DataGridView1.Columns.Item(e.ColumnIndex).Name = "Value" Then
                        With DataGridView1.Rows.Item(e.RowIndex)
                            If .Cells("ControlType2").Value = "COMBOBOX" Then
                                FillGridCombo("COMBOBOX", e.RowIndex, .Cells("Value").Value, "Value", .Cells("ControlName2").Value)
                            End If
                        End With
                    End If
                    If DataGridView1.Columns.Item(e.ColumnIndex).Name = "Value" Then
                        With DataGridView1.Rows.Item(e.RowIndex)
                            If .Cells("ControlName2").Value = "txtExpectedDuration" Then
                            End If
                        End With
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Keeps the visibility Tags, and the editability of the paired text cells, in step with what
    ''' the user ticks, and in form 2 reloads dependent picklists. It returns at once while mIsEdit
    ''' is True. CurrentCellDirtyStateChanged commits each change, so this runs as soon as a box is
    ''' ticked or a combo entry picked, not only when the cell is left.
    ''' </summary>
    Private Sub DataGridView1_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellValueChanged
        Dim FilterCondition As String
        Dim iRow As Integer
        Dim vSelectedId As Long
        If mIsEdit = True Then Exit Sub
        If DataGridView1.Rows.Count > 0 Then
            If e.RowIndex > 0 Then
                If DataGridView1.Columns.Item(e.ColumnIndex).Name = "VisibleName" Then
                    With DataGridView1.Rows.Item(e.RowIndex)
                        ' The ticked state becomes the new Tag, which is what btnUpdate_Click
                        ' saves. The same mode 3 or 4 rule that ChangeColourProperty applies then
                        ' opens or locks Name1.
                        .Cells("VisibleName").Tag = DataGridView1.Rows.Item(e.RowIndex).Cells("VisibleName").Value
                        If .Cells("CompulsaryField1").Value = "3" Or .Cells("CompulsaryField1").Value = "4" Then
                            If .Cells("VisibleName").Tag Then
                                .Cells("NAME1").ReadOnly = False
                                .Cells("NAME1").Style.BackColor = Color.White
                            Else
                                .Cells("NAME1").ReadOnly = True
                                .Cells("NAME1").Style.BackColor = mReadOnlyColor
                            End If
                        End If
                    End With
                End If
                If DataGridView1.Columns.Item(e.ColumnIndex).Name = "VisibleValue" Then
                    With DataGridView1.Rows.Item(e.RowIndex)
                        ' Same as the label side: the new Tag drives whether Value can be typed
                        ' into in modes 3 and 4.
                        .Cells("VisibleValue").Tag = DataGridView1.Rows.Item(e.RowIndex).Cells("VisibleValue").Value
                        If .Cells("CompulsaryField2").Value = "3" Or .Cells("CompulsaryField2").Value = "4" Then
                            If .Cells("VisibleValue").Tag Then
                                .Cells("Value").ReadOnly = False
                                .Cells("Value").Style.BackColor = Color.White
                            Else
                                .Cells("Value").ReadOnly = True
                                .Cells("Value").Style.BackColor = mReadOnlyColor
                            End If
                        End If
                    End With
                End If
            End If
        End If
        'Changing the Picklist Based on Company change
        If mFormID = 2 Then
            ' Only an editable department combo (mode 3 or 4) drives the person list. A Value of
            ' 0, or text that is not a whole number, leaves the filter blank so all active users
            ' are listed, while a number such as 5 gives and DepartmentID = 5. Only the parsed
            ' number is placed into the SQL.
            If DataGridView1.Rows.Count > 0 Then
                If e.RowIndex > 0 Then
                    With DataGridView1.Rows.Item(e.RowIndex)
                        If .Cells("CompulsaryField2").Value = "3" Or .Cells("CompulsaryField2").Value = "4" Then
                            If DataGridView1.Columns.Item(e.ColumnIndex).Name = "Value" And .Cells("ControlName2").Value = "CMBMainDepartment" Then
                                'Change the Person To Meet Picklist
                                FilterCondition = " "
                                If Convert.ToString(.Cells("Value").Value) <> "0" Then
                                    If Long.TryParse(Convert.ToString(.Cells("Value").Value), vSelectedId) Then
                                        FilterCondition = " and DepartmentID = " & vSelectedId.ToString()
                                    End If
                                End If
                                ' Only the first cmbPersonTomeet row is refilled, and it is passed
                                ' 0 as its selected value, so its choice resets to Select.
                                For iRow = 1 To DataGridView1.Rows.Count - 1
                                    With DataGridView1.Rows.Item(iRow)
                                        If .Cells("ControlName2").Value = "cmbPersonTomeet" Then
                                            FillGridCombo("COMBOBOX", iRow, "0", "Value", "cmbPersonTomeet", FilterCondition)
                                            Exit For
                                        End If
                                    End With
                                Next
                            End If
                        End If
                    End With
                End If
            End If
            ' The organisation combo drives cmbVisitorName in the same way, but the clause starts
            ' with WHERE because the visitor query has no where of its own.
            If DataGridView1.Rows.Count > 0 Then
                If e.RowIndex > 0 Then
                    With DataGridView1.Rows.Item(e.RowIndex)
                        If .Cells("CompulsaryField2").Value = "3" Or .Cells("CompulsaryField2").Value = "4" Then
                            If DataGridView1.Columns.Item(e.ColumnIndex).Name = "Value" And .Cells("ControlName2").Value = "cmbOrganization" Then
                                FilterCondition = " "
                                If Convert.ToString(.Cells("Value").Value) <> "0" Then
                                    If Long.TryParse(Convert.ToString(.Cells("Value").Value), vSelectedId) Then
                                        FilterCondition = " WHERE COMPANYid = " & vSelectedId.ToString()
                                    End If
                                End If
                                For iRow = 1 To DataGridView1.Rows.Count - 1
                                    With DataGridView1.Rows.Item(iRow)
                                        If .Cells("ControlName2").Value = "cmbVisitorName" Then
                                            FillGridCombo("COMBOBOX", iRow, "0", "Value", "cmbVisitorName", FilterCondition)
                                            Exit For
                                        End If
                                    End With
                                Next
                            End If
                        End If
                    End With
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Only the row at e.RowIndex is hooked; BindGrid adds rows one at a time, so each of its rows
    ''' gets hooked before its cells are replaced.
    ''' </summary>
    Private Sub DataGridView1_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles DataGridView1.RowsAdded
        AddHandler DataGridView1.Rows(e.RowIndex).Cells.CollectionChanged, AddressOf Cells_CollectionChanged
    End Sub
    ''' <summary>
    ''' Under Mono a cell set into a row is inserted before the cell it replaces, which moves the
    ''' row's later cells one column on; the replaced cell is taken out.
    ''' </summary>
    Private Sub Cells_CollectionChanged(ByVal sender As Object, ByVal e As System.ComponentModel.CollectionChangeEventArgs)
        ' An add that leaves the row holding more cells than the grid has columns means the
        ' replaced cell still sits just right of the new one, so it is removed. Example: with 20
        ' columns, setting the cell at index 7 leaves 21 cells with the old one at 8, and
        ' RemoveAt(8) brings the row back to 20. When a replacement does not grow the row, the
        ' count test fails and nothing is removed.
        If e.Action = System.ComponentModel.CollectionChangeAction.Add And sender.Count > DataGridView1.Columns.Count Then sender.RemoveAt(e.Element.ColumnIndex + 1)
    End Sub
    Private Sub DataGridView1_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView1.CurrentCellDirtyStateChanged
        ' Committing at once makes check box and combo changes raise CellValueChanged straight
        ' away, which the Tag updates and picklist reloads rely on.
        If DataGridView1.IsCurrentCellDirty Then
            DataGridView1.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub
    Private Sub DataGridView1_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGridView1.DataError
        ' Errors in the CurrentCellChange and Formatting contexts are dropped without a message;
        ' errors in any other context keep their default handling.
        If e.Context = DataGridViewDataErrorContexts.CurrentCellChange Or e.Context = DataGridViewDataErrorContexts.Formatting Then
            e.ThrowException = False
        End If
    End Sub
    Private Sub DataGridView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DataGridView1.KeyDown
        ' Enter moves to the next editable cell instead of the grid's usual step down a row, and
        ' suppressing the key press stops the grid from also acting on it.
        If e.KeyCode = Keys.Enter Then
            NextControl(DataGridView1.CurrentCell)
            e.SuppressKeyPress = True
        End If
    End Sub
    ''' <summary>
    ''' Moves focus forward by sending one Tab per visible cell passed, stopping at a visible cell
    ''' that is not read-only. Hidden cells are stepped over by recursion without a Tab because the
    ''' grid's own Tab skips hidden columns; read-only visible cells get a Tab and a further call.
    ''' Example: if the next cell is hidden, the one after is visible but read-only, and the third
    ''' is editable, two Tabs are sent and focus lands on the third. The walk stops at the last cell
    ''' of the last row.
    ''' </summary>
    Private Sub NextControl(ByVal vCell As DataGridViewCell)
        Dim vMaxColumnIndex, vMaxRowIndex, vRowIndex As Integer
        Try
            vMaxColumnIndex = DataGridView1.Columns.Count - 1
            vMaxRowIndex = DataGridView1.Rows.Count - 1
            vRowIndex = 0
            If vCell.ColumnIndex > vMaxColumnIndex Then Exit Sub
            If vCell.ColumnIndex = vMaxColumnIndex Then
                If vCell.RowIndex < vMaxRowIndex Then
                    ' From the last column it wraps to the first cell of the next row.
                    vNextCell = DataGridView1.Rows(vCell.RowIndex + 1).Cells(0)
                Else
                    Exit Sub
                End If
            Else
                vNextCell = DataGridView1.Rows(vCell.RowIndex).Cells(vCell.ColumnIndex + 1)
            End If
            If vNextCell.Visible = True Then
                ' SendKeys.Send queues the keystroke, so the focus actually moves after this
                ' handler returns, once for each Tab queued.
                SendKeys.Send("{tab}")
                If vNextCell.ReadOnly Then NextControl(vNextCell)
            Else
                'Call Recursively
                NextControl(vNextCell)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
#End Region

#Region "Button Actions "
    ''' <summary>
    ''' Opens the form that matches mFormID modally and disposes it when it closes; unsaved grid
    ''' edits are not written first, and other ids open nothing.
    ''' </summary>
    Private Sub btnShowForm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShowForm.Click
        Select Case mFormID
            Case 1
                Dim mform As New frm_GatePassIssue_Custom
                mform.ShowDialog()
                mform.Dispose()
            Case 2
                Dim mform As New frm_Authorization_Custom
                mform.ShowDialog()
                mform.Dispose()
            Case 3
                Dim mform As New frm_GatePassNoAuthorization_Custom
                mform.ShowDialog()
                mform.Dispose()
            Case 4
                Dim mform As New frm_GatePassEntry_Custom
                mform.ShowDialog()
                mform.Dispose()
        End Select
    End Sub

    ''' <summary>
    ''' Saves every data row in one batch of UPDATE statements, then reloads the grid from the
    ''' database. Name1 and text Values have single quotes doubled, so O'Brien is sent as
    ''' 'O''Brien'. Combo rows save the id held in the Value cell's Tag rather than the shown text,
    ''' and both visibility columns always come from the Tags, so the flags of locked rows survive.
    ''' Check box Values go in as True or False.
    ''' </summary>
    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
        Dim sQuery As String
        Dim iRow As Integer
        Try
            sQuery = ""
            ' mIsEdit stays True through the reload in FillGrid, and Finally clears it whether the
            ' save succeeds, fails or throws.
            mIsEdit = True
            ' Starting at 1 skips the caption row; ControlID picks the record that each statement
            ' updates.
            For iRow = 1 To (DataGridView1.Rows.Count - 1)
                With DataGridView1.Rows.Item(iRow)
                    If .Cells("ControlType2").Value = "COMBOBOX" Then
                        sQuery = sQuery & " Update tblDynamicControlSettings set Name1 = '" & Replace(.Cells("Name1").Value & "", "'", "''") & "'" & _
                            ",VisibleName ='" & .Cells("VisibleNAme").Tag & "'," & " Value = '" & .Cells("Value").Tag & "', VisibleValue ='" & .Cells("VisibleValue").Tag & "' where ControlID = " & .Cells("ControlID").Value
                    Else
                        sQuery = sQuery & " Update tblDynamicControlSettings set Name1 = '" & Replace(.Cells("Name1").Value & "", "'", "''") & "'" & _
                            ",VisibleName ='" & .Cells("VisibleNAme").Tag & "'," & " Value = '" & Replace(.Cells("Value").Value & "", "'", "''") & "', VisibleValue ='" & .Cells("VisibleValue").Tag & "' where ControlID = " & .Cells("ControlID").Value
                    End If
                End With
            Next
            ' The grid is reloaded only when clsFunctions.ExecuteQuery returns True; otherwise the
            ' edited cells stay as they are.
            If clsFunctions.ExecuteQuery(sQuery) Then
                FillGrid()
                mIsEdit = False
                MessageBox.Show("Form Process Successfully Updated..!")
            Else
                MessageBox.Show("Form Process Updation Failed..")
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            mIsEdit = False
        End Try
    End Sub

    Private Sub btnClose_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' After a Yes answer, rewrites every data row with its defaults: Name1 from DefaultName, both
    ''' visibility flags set to 1, and Value from the default. Combo rows take the id that
    ''' FillGridCombo left in the DefaultValue cell's Tag during loading; other rows take the
    ''' DefaultValue text with quotes doubled, and check box defaults go in as True or False.
    ''' Answering No changes nothing, and exceptions here are caught without a message.
    ''' </summary>
    Private Sub btnDefault_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDefault.Click
        Dim sQuery As String
        Dim iRow As Integer
        Try

            If MessageBox.Show("Are you sure Want to set the Default Value ? ", "Confirmation", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                sQuery = ""
                mIsEdit = True
                For iRow = 1 To (DataGridView1.Rows.Count - 1)
                    With DataGridView1.Rows.Item(iRow)
                        If .Cells("ControlType2").Value = "COMBOBOX" Then
                            sQuery = sQuery & " Update tblDynamicControlSettings set Name1 = '" & Replace(.Cells("DefaultName").Value & "", "'", "''") & "'" & _
                            ",VisibleName=1,VisibleValue=1," & " Value = '" & .Cells("DefaultValue").Tag & "' where ControlID = " & .Cells("ControlID").Value
                        Else
                            sQuery = sQuery & " Update tblDynamicControlSettings set Name1 = '" & Replace(.Cells("DefaultName").Value & "", "'", "''") & "'" & _
                            ",VisibleName=1,VisibleValue=1," & " Value = '" & Replace(.Cells("DefaultValue").Value & "", "'", "''") & "' where ControlID = " & .Cells("ControlID").Value
                        End If
                    End With
                Next
                ' On success the grid is rebuilt so that the cells show the restored values.
                If clsFunctions.ExecuteQuery(sQuery) Then
                    FillGrid()
                    mIsEdit = False
                    MessageBox.Show("Default State Restore Successfully ..!")
                Else
                    MessageBox.Show("Form Process Updation Failed..")
                End If
            End If

        Catch ex As Exception

        Finally
            mIsEdit = False
        End Try
    End Sub

    ''' <summary>
    ''' Unlike btnClose, this also removes the form from SMGLib.Forms before closing it.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        SMGLib.Forms.Remove(Me)
        Me.Close()
    End Sub
#End Region

End Class
