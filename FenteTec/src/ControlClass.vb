Imports System.Data
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports System.IO
Imports System.Net.Mail
Imports System.Net
Imports xl = Microsoft.Office.Interop.Excel


''' <summary>
''' Almost every member is Shared, so it can be called without an instance; the members from
''' FillForm_Visible_on_loading on are instance members because GetControls hands back its result
''' through the mCurrentCtrl field.
''' </summary>
Public Class ControlClass
    'Function NStr() Check for the Null or Empty
    Public Shared Function NStr(ByVal strInput As Object) As String
        Try
            ' Nothing and DBNull both give an empty string, so a database field can be assigned
            ' straight to a Text property; IsDBNull on Nothing is False, so evaluating both sides
            ' of Or does no harm.
            If strInput Is Nothing Or IsDBNull(strInput) = True Then Return ""
            ' The literal &nbsp; and whitespace-only text count as empty, so "   " gives "".
            If Convert.ToString(strInput) = "&nbsp;" Or Convert.ToString(strInput).Trim = "" Then Return ""
            ' Any other value is returned as its string form and is not trimmed, so " a " comes
            ' back as " a ".
            Return strInput
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    'Function Nvl() Check for the Null or Empty numeric value
    Public Shared Function Nvl(ByVal NValue As Object) As Object
        Try
            ' An empty input gives the Integer 0 rather than Nothing, so callers can do arithmetic
            ' on the result at once.
            If NValue Is Nothing Or IsDBNull(NValue) = True Then Return 0
            If Convert.ToString(NValue) = "&nbsp;" Or Convert.ToString(NValue).Trim = "" Then Return 0
            ' Val reads only the leading number and returns a Double: "12abc" gives 12 and "abc"
            ' gives 0.
            Return Val(NValue)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    'Function NDate() Check for the Null or Empty Data Value
    Public Shared Function NDate(ByVal NDt As Object) As Object
        Try
            ' Unlike NStr and Nvl, an empty date becomes Nothing rather than a default value, so
            ' callers can tell "no date" apart.
            If NDt Is Nothing Or IsDBNull(NDt) = True Then Return Nothing
            If Convert.ToString(NDt) = "" Then Return Nothing
            ' A non-empty value is returned unchanged; it is not parsed or checked as a date.
            Return NDt
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    'Function NBool() Check for the Boolean value.
    Public Shared Function NBool(ByVal nval As Object) As Boolean
        Try
            If nval Is Nothing Or IsDBNull(nval) = True Then Return False
            If Convert.ToString(nval) = "" Then Return False
            ' The true tests run before the false tests, and the text tests are case-insensitive,
            ' so "yes", "True", "1" and "1.0" all give True; a value such as "2" matches neither
            ' test and ends at the final False.
            If Convert.ToString(nval).ToUpper = "YES" Or Convert.ToString(nval).ToUpper = "TRUE" Or Val(nval) = 1 Then Return True
            If Convert.ToString(nval).ToUpper = "NO" Or Convert.ToString(nval).ToUpper = "FALSE" Or Val(nval) = 0 Then Return False
            Return False
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ' fill the combobox as per the requirements.
    Public Shared Sub FillComboBox(ByRef obj As ComboBox, ByVal strDataSource As String, ByVal strDispMem As String, ByVal strValMem As String)
        ' Each call opens its own connection, and the Finally block always closes and disposes it,
        ' whether the query works or not.
        Dim mcon As New SqlConnection(CALVAVEXLib.Cnn.ConnectionString)
        Dim myData As DataSet
        Try
            ' DataSource is cleared before Items.Clear because a bound ComboBox does not allow its
            ' Items to be changed directly.
            obj.DataSource = Nothing
            obj.Items.Clear()
            ' strDataSource is SQL text that runs as given, and only its first result table is
            ' bound.
            myData = SqlHelper.ExecuteDataset(mcon, CommandType.Text, strDataSource)
            If myData Is Nothing Then Exit Sub
            ' DisplayMember and ValueMember are set before DataSource, so the binding uses the
            ' named columns as soon as the table arrives.
            obj.DisplayMember = strDispMem
            obj.ValueMember = strValMem
            obj.DataSource = myData.Tables(0)
            ' The bound DataTable stays referenced by the ComboBox after the DataSet is released.
            myData.Dispose() : myData = Nothing
        Catch ex As Exception
            ' Errors are shown in a message box and not raised again, so on failure the caller
            ' gets an empty, unbound ComboBox.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Error in Filling Combobox")
        Finally
            If Not mcon.State = ConnectionState.Closed Then mcon.Close()
            mcon.Dispose()
        End Try
    End Sub

    ' fill combobox from the Categories table
    Public Shared Sub FillComboFromCategories(ByRef obj As ComboBox, ByVal CatType As String, Optional ByVal BlankVal As String = "")
        Dim mcon As New SqlConnection(CALVAVEXLib.Cnn.ConnectionString)
        Dim myData As DataSet
        Dim strSql As String
        Try
            ' The first SELECT adds a choice with id -1 and the caption BlankVal, and
            ' SetControls_Value_Properties uses the same -1 to mean an empty value; single quotes
            ' are doubled, so a CatType of Men's is sent as 'Men''s'.
            strSql = "select -1 CategoryID,'" & Replace(BlankVal, "'", "''") & "' as CategoryName Union All " & _
                     "select CategoryID,CategoryName From TBL_Categories Where CategoryType='" & Replace(CatType, "'", "''") & "'"
            obj.DataSource = Nothing
            obj.Items.Clear()
            myData = SqlHelper.ExecuteDataset(mcon, CommandType.Text, strSql)
            If myData Is Nothing Then Exit Sub
            obj.DisplayMember = "CategoryName"
            obj.ValueMember = "CategoryID"
            obj.DataSource = myData.Tables(0)
            myData.Dispose() : myData = Nothing
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Error in Filling Combobox")
        Finally
            If Not mcon.State = ConnectionState.Closed Then mcon.Close()
            mcon.Dispose()
        End Try
    End Sub

    'fill combobox by enumeration
    Public Shared Sub FillComboByEnum(ByRef objCombo As ComboBox, ByVal objEnum As Type)
        Dim objVals As Array
        Dim objDtTab As DataTable
        Dim i As Short
        Dim objDorw As DataRow
        Try
            objDtTab = New DataTable
            objDtTab.Columns.Add("Name")
            ' The Value column is typed Int32, so SelectedValue comes back as an Integer rather
            ' than as the enum type.
            objDtTab.Columns.Add("Value", GetType(System.Int32))
            ' Each member's numeric value is read here; GetName then turns each value back into
            ' its member name for display.
            objVals = System.Enum.GetValues(objEnum) 'Get the The Values for that Enumeration
            For i = 0 To objVals.GetUpperBound(0)
                objDorw = objDtTab.NewRow
                objDorw("Name") = System.Enum.GetName(objEnum, objVals.GetValue(i)) ' System.Enum.GetName Gives the string from the enumeration
                ' For an enum with members Red = 1 and Blue = 5, the table gets the rows ("Red",
                ' 1) and ("Blue", 5).
                objDorw("Value") = objVals.GetValue(i)
                objDtTab.Rows.Add(objDorw)
            Next
            objCombo.DisplayMember = "Name"
            objCombo.ValueMember = "Value"
            objCombo.DataSource = objDtTab
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Error in Filling Combobox")
        End Try
    End Sub

    'Sub for sending mail
    Public Shared Function SendMail(ByVal strMailTo As String, ByVal strMailFrom As String, ByVal strSubject As String, ByVal strBody As String, Optional ByVal CCTo As String = "") As Boolean
        Try
            ' In VB a Nothing string equals "", so both Nothing and an empty recipient return
            ' False before any message is built.
            If strMailTo = "" Then
                Return False
            End If
            Dim message As New System.Net.Mail.MailMessage
            ' MailAddressCollection.Add also accepts a comma-separated list, so several recipients
            ' can be given in one string; a malformed address throws and ends in the Catch.
            message.To.Add(strMailTo)
            message.From = New System.Net.Mail.MailAddress(strMailFrom)
            message.Subject = strSubject
            message.Body = strBody
            message.Priority = MailPriority.High
            message.IsBodyHtml = True
            ' SmtpClient with no arguments takes its host and port from the application
            ' configuration, and the credentials are an empty NetworkCredential.
            Dim smtp As New System.Net.Mail.SmtpClient
            smtp.Credentials = New System.Net.NetworkCredential
            If Not CCTo = "" Then
                message.CC.Add(CCTo)
            End If
            If Not strMailTo = "" Then
                smtp.Send(message)
            End If

            ' True means only that Send returned without an exception.
            Return True
        Catch ex As Exception
            ' Every failure, whether a bad address, a missing host or a server refusal, is reduced
            ' to False with no detail.
            Return False
        End Try
    End Function

    'Proc to search on the sorted char of sorted column.
    Public Shared Sub GridTextSearch(ByRef grd As DataGridView, ByVal FindStr As String)
        Dim ColNm As String
        Dim dt As DataTable
        Dim RowIdx As Integer
        Dim dr As DataRow
        ' The search always runs on the column the grid is currently sorted by; an unsorted grid
        ' does nothing.
        If grd.SortedColumn Is Nothing Then Exit Sub

        ColNm = grd.SortedColumn.Name
        RowIdx = -1
        If Not FindStr = "" Then
            ' The grid's DataSource has to be a DataTable itself, because it is assigned straight
            ' to a DataTable variable.
            dt = grd.DataSource
            ' DateTime columns are skipped because a LIKE filter works on text.
            If Not dt.Columns(ColNm).DataType Is Type.GetType("System.DateTime") Then  'be carefull in case of nullable column
                ' The view is sorted the same way as the grid, so an index from Find matches the
                ' row index in the grid.
                dt.DefaultView.Sort = ColNm & " " & IIf(grd.SortOrder = Windows.Forms.SortOrder.Ascending, "ASC", "DESC")
                With dt.DefaultView
                    ' This is a prefix match: FindStr "ab" on column Name gives [Name] like 'ab%';
                    ' the brackets allow column names that contain spaces.
                    .RowFilter = "[" & ColNm & "] like '" & FindStr.Replace("'", "''") & "%'"
                End With

                ' The first row in the filtered, sorted view is the first row whose value starts
                ' with the typed text.
                If dt.DefaultView.Count > 0 Then dr = dt.DefaultView.Item(0).Row
                ' The filter is removed before Find, so Find searches the full sorted view and the
                ' index it returns lines up with the grid rows.
                dt.DefaultView.RowFilter = ""
                If Not dr Is Nothing Then RowIdx = dt.DefaultView.Find(dr(ColNm))
            End If
        End If

        If RowIdx >= 0 Then
            ' Setting CurrentCell selects that cell and scrolls it into view; the colour style set
            ' below stays on the cell after selection moves.
            grd.CurrentCell = grd.Rows(RowIdx).Cells(grd.Columns(ColNm).Index)
            grd.CurrentCell.Style.SelectionForeColor = Color.Blue
            grd.CurrentCell.Style.SelectionBackColor = Color.White
        End If
    End Sub

    ''' <summary>
    ''' Returns the database server's clock, so times recorded from different client PCs share one
    ''' source.
    ''' </summary>
    Public Shared Function GetServerTime() As Date
        Dim serverTime As Date
        Dim con As New SqlConnection(CALVAVEXLib.Cnn.ConnectionString)
        Try
            con.Open()
            Dim cmd As New SqlCommand
            cmd.Connection = con
            cmd.CommandText = "Select getdate()"
            ' getdate() returns the server's local date and time, which ExecuteScalar gives back
            ' as a DateTime.
            serverTime = cmd.ExecuteScalar()
        Catch ex As Exception
            ' On any error the local PC's clock is returned instead, and the caller cannot tell
            ' which clock it got.
            Return Now
        Finally
            If con.State = System.Data.ConnectionState.Open Then con.Close()
            con.Dispose()
        End Try
        Return serverTime
    End Function

    Public Shared Sub SetTime(ByVal strOperation As String, ByVal txtTime As MaskedTextBox)
        Dim arr() As String
        Dim strHr As Integer
        Dim strMin As Integer
        ' An empty masked box (only the colon) is treated as 00:00 before it is split.
        If txtTime.Text.Replace(":", "").Trim = "" Then txtTime.Text = "00:00"
        ' The text is expected as HH:MM, with the hours in the first part and the minutes in the
        ' second.
        arr = txtTime.Text.Split(":")

        strHr = arr(0)
        strMin = arr(1)

        If strOperation = "+" Then
            ' Steps forward by 10 minutes and carries into the hour, so 09:55 becomes 10:05.
            strMin = strMin + 10
            If strMin >= 60 Then
                strMin = strMin - 60
                strHr = strHr + 1
            End If
        ElseIf strOperation = "-" Then
            ' At 00:00 there is nothing to step back, so the box is left unchanged.
            If txtTime.Text = "00:00" Then Exit Sub
            strMin = strMin - 10
            ' Borrows an hour when the minutes drop below zero: 10:05 gives -5, then 55 and
            ' hour 9, so 09:55.
            If strMin < 0 Then
                strMin = 60 - Math.Abs(strMin)
                If strHr > 0 Then
                    strHr = strHr - 1
                ElseIf strHr = 0 Then
                    ' At hour 0 the borrow is abandoned and the box keeps its old text, so 00:05
                    ' stays 00:05.
                    Exit Sub
                End If
            End If
        End If

        ' Hours and minutes are written back as two digits each, so 9 and 5 give "09:05".
        txtTime.Text = Format(strHr, "00") + ":" + Format(strMin, "00")
        txtTime.SelectionStart = 0
        txtTime.SelectedText = txtTime.Text
        txtTime.SelectionLength = Len(txtTime.Text)
    End Sub

    ' to Set Focus to Next Control on Enter
    Public Shared Sub SetFocusOnEnter(ByVal CurrentControl As Control)
        ' Only these input types get the handler; buttons and other controls keep their normal
        ' Enter behaviour.
        If TypeOf CurrentControl Is TextBox Or TypeOf CurrentControl Is MaskedTextBox Or _
           TypeOf CurrentControl Is ComboBox Or TypeOf CurrentControl Is DateTimePicker Or _
           TypeOf CurrentControl Is ListBox Then
            ' Each call adds another handler, so calling this twice for the same form makes Enter
            ' move focus twice.
            AddHandler CurrentControl.KeyDown, AddressOf OnKeyEnter
        End If

        ' Recursion reaches controls inside panels, group boxes and tab pages.
        If CurrentControl.HasChildren Then
            For Each ctrl As Control In CurrentControl.Controls
                SetFocusOnEnter(ctrl)
            Next
        End If

    End Sub
    ' Move the on keydown event to Next Control.
    Public Shared Sub OnKeyEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            ' Sending a Tab key lets Windows pick the next control in tab order, and Handled stops
            ' the control from also acting on Enter.
            SendKeys.Send("{TAB}")
            e.Handled = True
        End If
    End Sub

    Public Shared Sub ShowHideMenu(Menu As MenuStrip, show As Boolean)
        Try
            ' The loop walks the given Menu and types its variable as ToolStripMenuItem, so a
            ' top-level item of another type raises a cast error; the Catch shows it in a message
            ' box and ends the loop.
            For Each ctrl As ToolStripMenuItem In Menu.Items
                If TypeOf ctrl Is ToolStripMenuItem Then
                    ctrl.Visible = show
                    ctrl.Enabled = show
                    ' Visible and Enabled are both set, so hidden items also cannot be reached
                    ' through shortcut keys.
                    ShowHideMenuItems(ctrl, show)
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Shared Sub ShowHideMenuItems(ByVal vMenu As ToolStripMenuItem, show As Boolean)
        Dim mnuItem As ToolStripMenuItem
        Try
            For iLoop As Integer = 0 To vMenu.DropDownItems.Count - 1
                ' The exact type-name test skips separators, combo boxes and any subclass of
                ' ToolStripMenuItem, so only plain menu items are changed.
                If vMenu.DropDownItems(iLoop).GetType.Name = "ToolStripMenuItem" Then
                    mnuItem = CType(vMenu.DropDownItems(iLoop), ToolStripMenuItem)
                    mnuItem.Visible = show
                    mnuItem.Enabled = show

                    ' Descends depth-first into submenus of any depth.
                    If mnuItem.HasDropDownItems Then
                        ShowHideMenuItems(mnuItem, show)
                    End If
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Public Shared Sub ExportToExcel(ByVal ArgDGV As DataGridView, ByRef ArgForm As Form)
        ' THIS EXCEL EXPORT CODE SHOULD USED IN ANY PROGRAM FOR ANY FORMS WHEN USERS CHOOSES TO EXPORT ANY DATA FROM A DATAGRIDVIEW INTO MICROSOFT EXCEL.
        Dim myExcelWorkbook As xl.Workbook
        Dim myExcelWorksheet As xl.Worksheet
        Dim myExcelApplication As xl.Application
        ' Row limit for one worksheet, set below the 65,536 rows that the .xls format allows.
        Dim RowsPerSheet As Integer = 65500
        Dim CurrXLSheet As Integer = 0
        Dim rws As Integer
        Dim SFD As New SaveFileDialog
        SFD.Filter = "Excel files (*.xls)|*.xls"
        ' Cancelling the dialog exits before the cursor is changed or Excel is started.
        If SFD.ShowDialog <> Windows.Forms.DialogResult.OK Then
            Exit Sub
        End If

        Application.DoEvents()
        ArgForm.Cursor = Cursors.WaitCursor
        ' Grids with fewer rows than the limit are written through the Application object's active
        ' sheet.
        If ArgDGV.RowCount < RowsPerSheet Then
            myExcelApplication = New xl.Application
            myExcelApplication.SheetsInNewWorkbook = 1
            myExcelApplication.Workbooks.Add()
            myExcelApplication.Worksheets.Item(1).Select()
            ' Columns start at 1, so grid column 0 is not exported and grid column n goes to Excel
            ' column n; for example, grid column 1 lands in column A.
            For Col As Integer = 1 To ArgDGV.ColumnCount - 1
                myExcelApplication.Cells.Item(1, Col).Value2 = ArgDGV.Columns(Col).HeaderText
                myExcelApplication.Cells(1, Col).Font.Bold = True
                ' RGB(0, 0, 255) makes the header text blue.
                myExcelApplication.Cells(1, Col).Font.color = RGB(0, 0, 255)
            Next
            For Row As Integer = 0 To ArgDGV.Rows.Count - 1
                For Col As Integer = 1 To ArgDGV.ColumnCount - 1
                    ' The +2 leaves room for the header, so grid row 0 goes to Excel row 2.
                    myExcelApplication.Cells(Row + 2, Col).Value = ArgDGV.Rows(Row).Cells(Col).Value
                Next
            Next

            ' Column Formatting.
            myExcelApplication.Selection.CurrentRegion.Columns.AutoFit()
            myExcelApplication.Selection.CurrentRegion.Rows.AutoFit()

            ' ActiveWorkbook is the workbook added above, so the file is saved to the path chosen
            ' in the dialog.
            myExcelApplication.ActiveWorkbook.SaveAs(SFD.FileName)
            myExcelApplication.ActiveWorkbook.Close()
            myExcelApplication.Quit()
            myExcelApplication = Nothing
        Else
            Application.DoEvents()
            ArgForm.Cursor = Cursors.WaitCursor
            For rws = 0 To ArgDGV.Rows.Count - 1
                ' Each run of RowsPerSheet rows starts a new worksheet with its own header; Excel
                ' is started only before the first row.
                If rws Mod RowsPerSheet = 0 Then
                    If rws = 0 Then
                        ' CreateObject starts Excel through late binding, unlike the typed New in the
                        ' other branch.
                        myExcelApplication = CreateObject("Excel.Application")
                        myExcelWorkbook = myExcelApplication.Workbooks.Add
                        myExcelWorkbook = myExcelApplication.ActiveWorkbook
                        myExcelWorkbook.Worksheets("Sheet1").Select()
                        myExcelWorksheet = myExcelWorkbook.Worksheets("Sheet1")
                    Else
                        myExcelWorksheet = myExcelWorkbook.Worksheets.Add(After:=myExcelWorksheet)
                    End If
                    For Col As Integer = 1 To ArgDGV.ColumnCount - 1
                        myExcelWorksheet.Cells.Item(1, Col).Value2 = ArgDGV.Columns(Col).HeaderText
                        myExcelWorksheet.Cells(1, Col).Font.Bold = True
                        myExcelWorksheet.Cells(1, Col).Font.color = RGB(0, 0, 255)
                    Next
                End If

                For Col As Integer = 1 To ArgDGV.ColumnCount - 1
                    ' The Mod expression sets the target row, so grid row 0 goes to Excel row 2,
                    ' the same as in the smaller branch.
                    myExcelWorksheet.Cells(rws Mod RowsPerSheet + 2, Col).Value = ArgDGV.Rows(rws).Cells(Col).Value
                Next
            Next

            ' Column Formatting.
            myExcelApplication.Selection.CurrentRegion.Columns.AutoFit()
            myExcelApplication.Selection.CurrentRegion.Rows.AutoFit()

            ' After the save, the workbooks are closed and Excel is quit so that no Excel process
            ' is left running from this branch.
            myExcelWorksheet.SaveAs(SFD.FileName)

            myExcelApplication.Workbooks.Close()
            myExcelApplication.Quit()
            myExcelApplication = Nothing
        End If

        ' The cursor is restored only after both branches finish.
        ArgForm.Cursor = Cursors.Default
        MessageBox.Show("Data exported sucessfully.", "Exporting done", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub


    Public Shared Sub ExportToXML(ByVal ArgDataset As DataSet, ByRef ArgForm As Form)
        Dim sfd As New SaveFileDialog
        sfd.Filter = "XML files (*.xml)|*.xml"
        Application.DoEvents()

        ArgForm.Cursor = Cursors.WaitCursor
        If sfd.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' WriteXml writes every table in the DataSet as XML data, without a schema.
            ArgDataset.WriteXml(sfd.FileName)
            ArgForm.Cursor = Cursors.Default
            MessageBox.Show("Data exported sucessfully.", "Exporting done", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        ArgForm.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Writes the header texts separated by commas, then one line per grid row in which every value
    ''' is followed by a comma; for example, the values a and 1 give "a,1,".
    ''' </summary>
    Private Sub SaveGridDataInFile(ByVal ArgDGV As DataGridView, ByRef ArgForm As Form)
        Dim r As Integer
        Dim c As Short
        Dim sfd As New SaveFileDialog
        sfd.Filter = "CSV files (*.csv)|*.csv"
        Application.DoEvents()
        ArgForm.Cursor = Cursors.WaitCursor
        Dim sw As StreamWriter
        If sfd.ShowDialog = Windows.Forms.DialogResult.OK Then
            sw = New StreamWriter(sfd.FileName)
            For head As Integer = 0 To ArgDGV.Columns.Count - 1
                If head <> ArgDGV.Columns.Count - 1 Then
                    sw.Write(ArgDGV.Columns(head).HeaderText & ",")
                Else
                    sw.Write(ArgDGV.Columns(head).HeaderText)
                End If
            Next
            sw.WriteLine()
            For r = 0 To ArgDGV.Rows.Count - 1
                For c = 0 To ArgDGV.Columns.Count - 1
                    sw.Write(ArgDGV.Rows(r).Cells(c).Value & ",")
                Next
                sw.WriteLine()
            Next
            ' Close flushes the buffered text to the file and releases it.
            sw.Close()
        End If
        ArgForm.Cursor = Cursors.Default
        MessageBox.Show("Data exported sucessfully.", "Exporting done", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
    ''' <summary>
    ''' Reads the tblDynamicControlSettings rows for one form; each row names two controls, where
    ''' the first uses the Name columns and the second uses the Value columns, and vCheckValue
    ''' "Visible" applies visibility and captions while any other value applies data values.
    ''' </summary>
    Public Sub FillForm_Visible_on_loading(ByVal vCheckValue As String, ByVal vFormID As Integer, ByVal vForm As Form)
        Dim StrSql As String = ""
        Dim ds As New DataSet
        Dim cnt As Integer
        Dim currControl As Control
        ' Any error ends processing and is shown in a message box, and the rows already applied
        ' stay applied.
        Try

            ' vFormID is an Integer, so only digits are joined into the query.
            StrSql = " Select * from tblDynamicControlSettings where isdeleted =0 and FormID = " & vFormID
            ds = clsFunctions.FillDataset(StrSql)
            If Not ds Is Nothing Then
                If ds.Tables.Count > 0 Then
                    For cnt = 0 To ds.Tables(0).Rows.Count - 1
                        With ds.Tables(0)
                            ' GetControls leaves the control it finds in mCurrentCtrl; the field
                            ' is cleared right after it is read, so a name that is not found gives
                            ' Nothing instead of the previous row's control.
                            Me.GetControls(vForm, .Rows(cnt).Item("ControlNAme1").ToString)
                            currControl = Me.mCurrentCtrl
                            Me.mCurrentCtrl = Nothing
                            If vCheckValue = "Visible" Then
                                Me.SetControls_Visible_Properties(ds, cnt, currControl, "Name")
                            Else
                                Me.SetControls_Value_Properties(ds, cnt, currControl, "Name")
                            End If
                            Me.GetControls(vForm, .Rows(cnt).Item("ControlName2").ToString)
                            currControl = Me.mCurrentCtrl
                            Me.mCurrentCtrl = Nothing
                            If vCheckValue = "Visible" Then
                                Me.SetControls_Visible_Properties(ds, cnt, currControl, "Value")
                            Else
                                Me.SetControls_Value_Properties(ds, cnt, currControl, "Value")
                            End If
                        End With
                    Next cnt
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Error in Loading Control Settings")
        End Try

    End Sub
    ''' <summary>
    ''' vDataConcat selects the columns: "Name" reads VisibleName and Name1, and "Value" reads
    ''' VisibleValue and Value.
    ''' </summary>
    Public Sub SetControls_Visible_Properties(ByVal mds As DataSet, ByVal vrow As Integer, ByVal mCtrl As Control, ByVal vDataConcat As String)
        Dim dt As DataTable
        Try
            dt = mds.Tables(0)
            If Not mCtrl Is Nothing Then

                If TypeOf mCtrl Is Label Then
                    Dim mlbl As Label
                    mlbl = mCtrl
                    ' The column value is converted to Boolean; a null or non-boolean value
                    ' throws, and the silent Catch skips the rest of this control.
                    mlbl.Visible = dt.Rows(vrow).Item("Visible" & vDataConcat)
                    If vDataConcat = "Name" Then
                        mlbl.Text = dt.Rows(vrow).Item(vDataConcat + "1")
                    Else
                        mlbl.Text = dt.Rows(vrow).Item(vDataConcat)
                    End If


                End If
                If TypeOf mCtrl Is TextBox Then
                    Dim txt As TextBox
                    txt = mCtrl
                    txt.Visible = dt.Rows(vrow).Item("Visible" & vDataConcat)
                End If


                If TypeOf mCtrl Is ComboBox Then
                    Dim cmb As ComboBox
                    cmb = mCtrl
                    cmb.Visible = dt.Rows(vrow).Item("Visible" & vDataConcat)

                End If
                If TypeOf mCtrl Is DateTimePicker Then
                    Dim dtp As DateTimePicker
                    dtp = mCtrl
                    dtp.Visible = dt.Rows(vrow).Item("Visible" & vDataConcat)

                End If
                If TypeOf mCtrl Is CheckBox Then
                    Dim chk As CheckBox
                    chk = mCtrl
                    chk.Visible = dt.Rows(vrow).Item("Visible" & vDataConcat)
                End If
                ' Buttons and group boxes get only their caption here; their visibility is not
                ' changed.
                If TypeOf mCtrl Is Button Then
                    Dim btn As Button
                    btn = mCtrl
                    If vDataConcat = "Name" Then
                        btn.Text = dt.Rows(vrow).Item(vDataConcat + "1")
                    Else
                        btn.Text = dt.Rows(vrow).Item(vDataConcat)
                    End If

                End If
                If TypeOf mCtrl Is PictureBox Then
                    Dim pic As PictureBox
                    pic = mCtrl
                    pic.Visible = dt.Rows(vrow).Item("Visible" & vDataConcat)
                End If
                If TypeOf mCtrl Is GroupBox Then
                    Dim Grpbox As GroupBox
                    Grpbox = mCtrl
                    If vDataConcat = "Name" Then
                        Grpbox.Text = dt.Rows(vrow).Item(vDataConcat + "1")
                    Else
                        Grpbox.Text = dt.Rows(vrow).Item(vDataConcat)
                    End If
                End If

            End If
            dt = Nothing
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Applies stored values instead of visibility: text for labels, text boxes, buttons and group
    ''' boxes, the selection for combo boxes and the check state for check boxes.
    ''' </summary>
    Public Sub SetControls_Value_Properties(ByVal mds As DataSet, ByVal vrow As Integer, ByVal mCtrl As Control, ByVal vDataConcat As String)
        Dim dt As DataTable
        Try
            dt = mds.Tables(0)
            If Not mCtrl Is Nothing Then
                If TypeOf mCtrl Is Label Then
                    Dim mlbl As Label
                    mlbl = mCtrl
                    ' Only labels read Name1 for the "Name" case; every other control type reads
                    ' the vDataConcat column directly.
                    If vDataConcat = "Name" Then
                        mlbl.Text = dt.Rows(vrow).Item(vDataConcat + "1")
                    Else
                        mlbl.Text = dt.Rows(vrow).Item(vDataConcat)
                    End If
                End If
                If TypeOf mCtrl Is TextBox Then
                    Dim txt As TextBox
                    txt = mCtrl
                    txt.Text = dt.Rows(vrow).Item(vDataConcat)
                End If
                If TypeOf mCtrl Is ComboBox Then
                    Dim cmb As ComboBox
                    cmb = mCtrl
                    ' An empty stored value selects -1, the id of the blank choice that
                    ' FillComboFromCategories adds.
                    cmb.SelectedValue = IIf(dt.Rows(vrow).Item(vDataConcat) = "", -1, dt.Rows(vrow).Item(vDataConcat))
                End If

                If TypeOf mCtrl Is CheckBox Then
                    Dim chk As CheckBox
                    chk = mCtrl
                    ' The stored value is converted to Boolean, so a value that cannot be
                    ' converted ends this call through the silent Catch.
                    chk.Checked = dt.Rows(vrow).Item(vDataConcat)
                End If
                If TypeOf mCtrl Is Button Then
                    Dim btn As Button
                    btn = mCtrl
                    btn.Text = dt.Rows(vrow).Item(vDataConcat)
                End If
                If TypeOf mCtrl Is GroupBox Then
                    Dim Grpbox As GroupBox
                    Grpbox = mCtrl
                    Grpbox.Text = dt.Rows(vrow).Item(vDataConcat)
                End If
            End If
            dt = Nothing
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Holds the result of the last GetControls search; it is written only on a match, so callers
    ''' reset it to Nothing after each read.
    ''' </summary>
    Dim mCurrentCtrl As Control
    ''' <summary>
    ''' Searches the whole control tree depth-first and does not stop at the first hit, so if two
    ''' controls share a name, the last one visited is kept.
    ''' </summary>
    Public Sub GetControls(ByVal vtrl As Control, ByVal vCtrlName As String)
        Dim ctrl As Control
        For Each ctrl In vtrl.Controls
            If ctrl.Name = vCtrlName Then
                mCurrentCtrl = ctrl
            End If
            If ctrl.HasChildren Then GetControls(ctrl, vCtrlName)
        Next
    End Sub
End Class
