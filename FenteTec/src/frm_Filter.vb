Option Compare Text
''' <summary>
''' Dialog that the opening screen shows after setting frmActive and strActiveFormCaption; Load
''' reads the screen's caption to pick the query, and OK writes the ticked rows to tbl_Filter before
''' reloading that screen's grid.
''' </summary>
Public Class frm_Filter
#Region " Global Declarations "
    Dim clsFuncObj As New clsFunctions
    Dim clsProcObj As New clsProcedures
    ''' <summary>
    ''' Holds the unfiltered result of the screen's query; PopulateFilterGrid takes grid rows from
    ''' its columns, SetFilterValues takes value lists from its rows, and cmdOK takes each field's
    ''' data type from it.
    ''' </summary>
    Dim MyDataSet As DataSet
    Dim strsql As String
    Dim frm1 As Form
    ''' <summary>
    ''' Declared without a type, so calls such as frmActive.text are late bound; it must be set
    ''' before the form loads, because Load reads it at once.
    ''' </summary>
    Public frmActive
    Dim strTabPage As String
    Public strActiveFormCaption As String

#End Region
    Private Sub frm_Filter_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim txtFilter As String = ""
        ' The caption is assigned first, so every later read of frmActive.text, including the
        ' saved-filter lookup and the OK handler, sees strActiveFormCaption.
        CType(frmActive, Form).Text = strActiveFormCaption
        If CType(frmActive, Form).Name = "frm_CategoriesType" Then
            strTabPage = frmActive.Text
            strsql = clsFuncObj.GetSQLQuery(UCase(frmActive.TEXT))
            txtFilter = "Categories"
        Else
            strsql = clsFuncObj.GetSQLQuery(UCase(frmActive.TEXT))
            txtFilter = frmActive.text

        End If

        PopulateFilterGrid(dtgFilter, strsql, txtFilter)
        FillPreviousFilterCriteriaInGrid()
    End Sub

    Private Sub PopulateFilterGrid(ByVal dtgGrid As DataGridView, ByVal strSql As String, Optional ByVal strFormCaption As String = "")
        Dim i, rwCnt As Integer
        Dim strFields As String = ""

        MyDataSet = clsFuncObj.GetDataset(strSql)

        dtgFilter.Rows.Clear()
        ' Column 0 of the query is never listed, since rows map to columns 1 onward; for VISITOR
        ' COMPANY the last column is dropped as well. With 5 columns that gives rows for columns 1
        ' to 4, or 1 to 3. Option Compare Text makes this comparison case-insensitive.
        rwCnt = IIf(strFormCaption = "VISITOR COMPANY", MyDataSet.Tables(0).Columns.Count - 2, MyDataSet.Tables(0).Columns.Count - 1)
        For i = 0 To rwCnt - 1
            dtgFilter.Rows.Add()
            dtgFilter.Item(1, i).Value = MyDataSet.Tables(0).Columns(i + 1).Caption
        Next
        CType(dtgFilter.Columns("Condition"), DataGridViewComboBoxColumn).Items.Clear()
        ' The leading separator yields an empty first item, so the list is "", "=", "<>", ">",
        ' "<", "IN", "Like" and the user can pick a blank condition.
        CType(dtgFilter.Columns("Condition"), DataGridViewComboBoxColumn).Items.AddRange("|=|<>|>|<|IN|Like".Split("|"))

        dtgFilter.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        dtgFilter.Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        dtgFilter.Columns(2).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
    End Sub

    ''' <summary>
    ''' Restores this user's saved criteria for the active caption; each saved row is matched to a
    ''' grid row by field name, and at most as many saved rows are read as the grid has rows.
    ''' </summary>
    Private Sub FillPreviousFilterCriteriaInGrid()
        Dim row, col As Integer
        Dim dtrPrevFilter As SqlClient.SqlDataReader

        Try
            dtrPrevFilter = clsFuncObj.GetDataReader("Select Checked, FieldName, Condition, FieldValue, FieldDataType from tbl_filter where userid = " & myUserId & " and upper(FormCaption) = '" & Replace(UCase(frmActive.text), "'", "''") & "'")
            If dtrPrevFilter.HasRows Then
                For row = 0 To dtgFilter.Rows.Count - 1
                    If dtrPrevFilter.Read Then
                        For col = 0 To dtgFilter.Rows.Count - 1
                            If dtgFilter("Field", col).Value = dtrPrevFilter("FieldName").ToString Then
                                ' The value list is built before the saved value is assigned, so
                                ' the combo cell already holds items when the saved value is put
                                ' into it.
                                SetFilterValues(col)
                                dtgFilter("Check", col).Value = CBool(dtrPrevFilter("Checked"))
                                dtgFilter("Condition", col).Value = dtrPrevFilter("Condition").ToString()
                                dtgFilter("Value", col).Value = dtrPrevFilter("FieldValue").ToString()
                            End If
                        Next
                    End If
                Next

            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, strGlbApplicationName)
            Exit Sub
        Finally
            If dtrPrevFilter IsNot Nothing Then
                dtrPrevFilter.Close()
            End If
            dtrPrevFilter = Nothing
        End Try
    End Sub

    Private Sub dtgFilter_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dtgFilter.CellClick
        ' Column 3 is Value; its drop-down list is filled only when the cell is first clicked.
        If e.RowIndex >= 0 And e.ColumnIndex = 3 Then
            SetFilterValues(e.RowIndex)
        End If
    End Sub

    Private Sub MainFilterGrid_AfterEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dtgFilter.CellEndEdit
        ' Editing Condition or Value ticks the row when the edited cell is non-empty and unticks
        ' it when empty, so clearing either one removes the row from the filter.
        If e.ColumnIndex = 2 Then
            If dtgFilter(2, e.RowIndex).Value <> "" Then
                dtgFilter(0, e.RowIndex).Value = True
            Else
                dtgFilter(0, e.RowIndex).Value = False
            End If
        End If
        If e.ColumnIndex = 3 Then
            If dtgFilter(3, e.RowIndex).Value <> "" Then
                dtgFilter(0, e.RowIndex).Value = True
            Else
                dtgFilter(0, e.RowIndex).Value = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Searches the control tree depth first for the screen's grid and refills it with the query
    ''' for the caption, filtered when criteria are given. Exit Sub ends only the current level of
    ''' recursion, so outer levels go on scanning.
    ''' </summary>
    Private Sub FindAndPopulateGrid(ByVal frm As System.Windows.Forms.Control, ByVal strFilterCriteria As String)
        Dim cntrl As Control
        Dim strsql As String

        Try
            If strFilterCriteria <> "" Then
                strsql = clsFuncObj.GetSQLQuery(UCase(frmActive.text), strFilterCriteria)
            Else
                strsql = clsFuncObj.GetSQLQuery(UCase(frmActive.text))
            End If
            For Each cntrl In frm.Controls
                If cntrl.Name = "dtgMainGrid" Or cntrl.Name = "dtgVisitorGrid" Or cntrl.Name = "dtgVisitorHistory" Then
                    clsProcObj.FillGrid(cntrl, strsql)
                    Exit Sub
                ElseIf cntrl.HasChildren Then
                    FindAndPopulateGrid(cntrl, strFilterCriteria)
                End If
            Next
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Stops at the first ticked row that lacks a condition (E32) or a value (E33). A cell never
    ''' set counts as empty, because VB treats Nothing as equal to "".
    ''' </summary>
    Private Function ValidConditions() As Boolean
        Dim i As Integer
        Dim IsValid As Boolean = True
        With dtgFilter
            For i = 0 To .Rows.Count - 1
                If dtgFilter(0, i).Value Then
                    If dtgFilter("Condition", i).Value = "" Then
                        MsgBox(clsFuncObj.GetErrorMsg("E32"), MsgBoxStyle.Information, strGlbApplicationName)
                        IsValid = False
                        Exit For
                    ElseIf dtgFilter("Value", i).Value = "" Then
                        MsgBox(clsFuncObj.GetErrorMsg("E33"), MsgBoxStyle.Information, strGlbApplicationName)
                        IsValid = False
                        Exit For
                    End If
                End If
            Next
        End With

        Return IsValid
    End Function

    ''' <summary>
    ''' Fills one row's Value drop-down with the distinct non-null values of that field, in sorted
    ''' order. It returns at once if the cell already has items, so the list is built once per cell
    ''' until the grid is rebuilt.
    ''' </summary>
    Private Sub SetFilterValues(ByVal iRow As Integer)
        Dim i, intCnt As Integer
        Dim strFieldName, strFieldVal As String
        Dim strFieldValArr() As String
        If CType(dtgFilter.Rows(iRow).Cells("Value"), DataGridViewComboBoxCell).Items.Count > 0 Then
            Exit Sub
        Else
            strFieldName = "" : strFieldVal = ""
            strFieldName = dtgFilter("Field", iRow).Value
            Dim dv As New DataView
            dv = MyDataSet.Tables(0).DefaultView
            ' Sorting the shared DefaultView changes the sort order of MyDataSet's table view for
            ' later readers too.
            dv.Sort = strFieldName
            intCnt = dv.Count - 1
            For i = 0 To intCnt
                If Not IsDBNull(dv(i)(strFieldName)) Then
                    If TypeOf dv(i)(strFieldName) Is Date Then
                        ' Dates are listed as dd-MM-yyyy. A value is skipped when it is already one
                        ' of the values listed; the check ignores case, so
                        ' "ABC" after "abc" is dropped.
                        If InStr(UCase(strFieldVal), Format(dv(i)(strFieldName), "dd-MM-yyyy")) > 0 Then

                        Else
                            strFieldVal = strFieldVal & Format(dv(i)(strFieldName), "dd-MM-yyyy") & "?<>@#<>?"
                        End If
                    Else
                        If InStr("?<>@#<>?" & UCase(strFieldVal), "?<>@#<>?" & UCase(dv(i)(strFieldName)) & "?<>@#<>?") > 0 Then

                        Else
                            strFieldVal = strFieldVal & dv(i)(strFieldName) & "?<>@#<>?"
                        End If
                    End If
                End If
            Next
            If strFieldVal = "" Then Exit Sub
            ' Mid removes the trailing 8-character separator before splitting;
            ' "X?<>@#<>?Y?<>@#<>?" becomes "X?<>@#<>?Y" and then {"X", "Y"}.
            strFieldValArr = Split(Mid(strFieldVal, 1, Len(strFieldVal) - 8), "?<>@#<>?")
            CType(dtgFilter.Rows(iRow).Cells("Value"), DataGridViewComboBoxCell).Items.Clear()
            CType(dtgFilter.Rows(iRow).Cells("Value"), DataGridViewComboBoxCell).Items.AddRange(strFieldValArr)
        End If
    End Sub

    Private Sub cmdClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClear.Click
        ' Reruns the query, rebuilds the rows, and resets every check, condition and value in the
        ' dialog; rows already saved in tbl_Filter are left as they are.
        PopulateFilterGrid(dtgFilter, strsql, UCase(frmActive.text))
    End Sub
    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Dim i As Integer
        Dim strFilter As String
        Dim AppliedFilterArr(3)
        strFilter = ""

        ' On validation the user's saved rows for this caption are deleted and the ticked rows
        ' re-inserted. For frm_CategoriesType the tab-page caption is the key instead of the form
        ' caption.
        If ValidConditions() Then
            If CType(frmActive, Form).Name = "frm_CategoriesType" Then
                clsProcObj.ExecuteSQL("Delete from tbl_Filter where upper(FormCaption)  = '" & Replace(UCase(strTabPage), "'", "''") & "' and userid = " & myUserId)
            Else
                clsProcObj.ExecuteSQL("Delete from tbl_Filter where upper(FormCaption)  = '" & Replace(UCase(frmActive.text), "'", "''") & "'" & " and userid = " & myUserId)
            End If
            Try
                For i = 0 To dtgFilter.Rows.Count - 1
                    If dtgFilter(0, i).Value = True Then
                        ' Only ticked rows reach this line, so this always evaluates to 1.
                        AppliedFilterArr(0) = IIf(dtgFilter(0, i).Value Is Nothing Or Not CBool(dtgFilter(0, i).Value), 0, 1)
                        AppliedFilterArr(1) = If(dtgFilter(2, i).Value Is Nothing, "", dtgFilter(2, i).Value.ToString())
                        AppliedFilterArr(2) = If(dtgFilter(3, i).Value Is Nothing, "", dtgFilter(3, i).Value.ToString())
                        If CType(frmActive, Form).Name = "frm_CategoriesType" Then
                            ' The last value is the .NET type name of the dataset column; the
                            ' Field text is used as the column name, since the grid rows were
                            ' filled from column captions.
                            clsProcObj.ExecuteSQL("Insert into tbl_Filter values(" & myUserId & ",'" & Replace(strTabPage, "'", "''") & "'," & AppliedFilterArr(0) & ",'" & Replace(dtgFilter(1, i).Value.ToString(), "'", "''") & "','" & Replace(AppliedFilterArr(1), "'", "''") & "','" & Replace(AppliedFilterArr(2), "'", "''") & "','" & MyDataSet.Tables(0).Columns(dtgFilter(1, i).Value.ToString()).DataType.FullName & "')")
                        Else
                            clsProcObj.ExecuteSQL("Insert into tbl_Filter values(" & myUserId & ",'" & Replace(frmActive.text, "'", "''") & "'," & AppliedFilterArr(0) & ",'" & Replace(dtgFilter(1, i).Value.ToString(), "'", "''") & "','" & Replace(AppliedFilterArr(1), "'", "''") & "','" & Replace(AppliedFilterArr(2), "'", "''") & "','" & MyDataSet.Tables(0).Columns(dtgFilter(1, i).Value.ToString()).DataType.FullName & "')")
                        End If
                    End If
                Next

                If CType(frmActive, Form).Name = "frm_CategoriesType" Then
                    strFilter = clsFuncObj.GetFilterCriteria(strTabPage)
                Else
                    strFilter = clsFuncObj.GetFilterCriteria(frmActive.text)
                End If

                ' When no criteria come back, the dialog closes and the screen reloads its own grid;
                ' the categories screen does not, so its grid is reloaded below.
                If strFilter = "" And CType(frmActive, Form).Name <> "frm_CategoriesType" Then
                    DisposeWhenClosed(Me)
                    Close()
                    Exit Sub
                End If

                If CType(frmActive, Form).Name <> "frm_CategoriesType" Then
                    FindAndPopulateGrid(frmActive, strFilter)
                End If
                If CType(frmActive, Form).Name = "frm_CategoriesType" Then
                    ' The categories screen reloads through its own FillCategoryGrid for the tab
                    ' page rather than through FindAndPopulateGrid.
                    frm_CategoriesType.FillCategoryGrid(strTabPage, strFilter)
                End If
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, strGlbApplicationName)
                Exit Sub
            End Try
            ' Closed, not only disposed: under Mono only closing gives the main window back.
            DisposeWhenClosed(Me)
            Close()
        Else
            Exit Sub
        End If
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Dispose()
    End Sub

    ''' <summary>
    ''' Offset from the form's top-left corner to the cursor at mouse-down; it lets the user drag
    ''' the borderless-caption dialog by its title panel.
    ''' </summary>
    Private FormPosition As Point

    Private Sub PanelTitle_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PanelTitle.MouseDown, lblHeading.MouseDown
        If e.Button = MouseButtons.Left Then
            FormPosition = MousePosition - Location
        End If
    End Sub

    Private Sub PanelTitle_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PanelTitle.MouseMove, lblHeading.MouseMove
        If e.Button = MouseButtons.Left Then
            Dim mNewLoc As Point
            ' The form follows the cursor while keeping the grab offset: cursor at (500,300) with
            ' the form at (400,250) gives an offset of (100,50), and moving to (520,310) puts the
            ' form at (420,260).
            mNewLoc = MousePosition - FormPosition
            Location = mNewLoc
        End If
    End Sub
End Class
