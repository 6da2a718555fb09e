Option Compare Text
Option Explicit On

Imports Microsoft.VisualBasic
Imports System
Imports System.IO.Directory
Imports System.IO.File
Imports System.Data
Imports System.Data.SqlClient
Imports Microsoft.Win32


''' <summary>
''' Lets a gate operator add or edit one vehicle transaction row. On load, the entry fields are
''' built into pnlTrans from the field list configured for the gate whose GateTransaction matches
''' the caption, and an existing row's values are then copied into them by control name. Control
''' names carry the state the methods share: a plain field name marks an editable or display
''' control, while in bar-code mode a BOTH_ text box must be re-entered and matched against the
''' stored value before FillRecords fills past it and Save and Print are enabled. Saving walks the
''' same controls to build parameters for usp_InsertVehicleTransactionValue, then refreshes the main
''' grid and writes one TBL_VehicleTrack row per transaction and gate. The caller sets the public
''' fields before the form loads, since Load reads them once.
''' </summary>
Public Class Frm_VehicleTransactionEntry

    ''' <summary>
    ''' Printer used by cmdPrint_Click; its PrintPage handler draws the pass, so this instance, not
    ''' the designer's PrintDocument1, is the one that prints.
    ''' </summary>
    Private WithEvents PrintDoc As New System.Drawing.Printing.PrintDocument
    Private clsProcObj As New clsProcedures
    ''' <summary>
    ''' Single helper instance through which every query here runs: GetDataset, FindFieldValue,
    ''' NStr, GetErrorMsg and GetFilterCriteria.
    ''' </summary>
    Private clsFuncObj As New clsFunctions
    ''' <summary>
    ''' True when the form adds a row: Load then skips loading data, and the save sends TranID "0"
    ''' with operation mode "A" instead of intRowId with "M".
    ''' </summary>
    Public blnNewRec As Boolean
    ''' <summary>
    ''' Becomes the form's Text, which picks the gate configuration in SetFormControls and the
    ''' filter used when the main grid is refreshed.
    ''' </summary>
    Public strFormCaption As String
    Public blnCntxtMenuCall As Boolean
    Public blnAllowModify As Boolean
    ''' <summary>
    ''' TranID of the row being edited or printed; after a save it is replaced by the procedure's
    ''' RETURNID when the save added the row or was started from Print.
    ''' </summary>
    Public intRowId As Integer
    Private strCriteria As String
    ''' <summary>
    ''' Set by cmdPrint_Click so that a successful save copies RETURNID into intRowId before the
    ''' pass is printed.
    ''' </summary>
    Private blnPrint As Boolean
    ''' <summary>
    ''' Turns fields configured with action "B" into re-entry boxes that must match the stored
    ''' value, and makes FillRecords stop at the first field not yet confirmed.
    ''' </summary>
    Public blnBarCodeCall As Boolean

    Private Sub Frm_VehicleTransactionEntry_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The caption must be set before SetFormControls, because the field list is chosen by
        ' matching it against TBL_Gates.GateTransaction.
        Me.Text = strFormCaption
        pnlMessage.Visible = False
        strCriteria = clsFuncObj.GetFilterCriteria(Me.Text)
        SetFormControls()

        ' A new record keeps the blank controls just built; only an existing one is loaded and
        ' checked for status.
        If blnNewRec = True Then
        Else
            Me.Tag = intRowId

            ' Must run after SetFormControls, since it fills values by finding controls already in
            ' pnlTrans by name.
            FillRecords()
            Dim tmpClsFunctions As New clsFunctions
            Dim ValStatus As Object

            ValStatus = tmpClsFunctions.FindFieldValue("Select Status From TBL_VehicleTransactionValue Where TranID = " & intRowId, _
                                                       "Status")
            If IsDBNull(ValStatus) = False Then
                ' Status 2 is the value FillRecords shows as "CheckedOut"; such a row is still
                ' displayed, but both Save and Print are turned off.
                If Convert.ToInt32(ValStatus) = VehicleStatus.ChekedOut Then
                    MsgBox("Selected Vehicle is Checked out." & vbNewLine & "Record cannot be modified.", _
                    MsgBoxStyle.Information + MsgBoxStyle.OkOnly, _
                    strGlbApplicationName)
                    cmdPrint.Enabled = False
                    cmdSave.Enabled = False
                End If
            End If
        End If

        ' Registers the form in the shared Forms collection; Close, a successful save and each
        ' save error remove it again.
        Forms.Add(Me)
    End Sub
    ''' <summary>
    ''' Builds one row of controls per configured field. Row i sits at y = 10 + 23 * i, so the third
    ''' field (i = 2) is at y = 56; captions go at x = 5 and inputs at x = 120. Each input is named
    ''' after its FieldName, and FillRecords and cmdSave_Click find fields only by that name. A data
    ''' type other than System.String or System.DateTime, or an action not handled below, gets a
    ''' caption label and no input.
    ''' </summary>
    Private Sub SetFormControls()
        Dim lblNew As Label
        Dim txtNew As TextBox
        Dim lnkNew As LinkLabel
        Dim lblEdit As Label
        Dim lblStatic As Label
        Dim dtpDate As DateTimePicker
        Dim lblDate As Label
        Dim intIncr As Integer = 23
        Dim intTop As Integer = 10
        Dim dsGetFieldList As DataSet

        Dim intCounter As Integer = 0
        ' UPPER on both sides makes the gate match ignore case, and any % or _ in the caption acts
        ' as a LIKE wildcard; quotes in the caption are doubled so the literal stays closed.
        ' Ordering by VTF.Seq sets the on-screen order.
        dsGetFieldList = clsFuncObj.GetDataset("SELECT VFL.FieldID," & _
                                             "VFL.FieldName," & _
                                             "VFL.Caption," & _
                                             "VFL.FieldDataType," & _
                                             "VTF.Action " & _
                                           "FROM TBL_VehicleFieldList VFL LEFT OUTER JOIN TBL_VehicleTransactionFields VTF" & _
                                                " ON VFL.FieldID = VTF.FieldID" & _
                                              " LEFT OUTER JOIN TBL_Gates G" & _
                                                " ON VTF.GateID = G.GateID" & _
                                             " WHERE UPPER(G.GateTransaction) like  " & _
                                                    " UPPER('" & Strings.Replace(Me.Text, "'", "''") & "')" & _
                                             " Order By VTF.Seq")
        If dsGetFieldList.Tables(0).Rows.Count > 0 Then
            For intCounter = 0 To dsGetFieldList.Tables(0).Rows.Count - 1
                lblNew = New Label
                ' The caption label is prefixed "lbl", so it never matches a field name in
                ' FillRecords or the save.
                lblNew.Name = "lbl" & dsGetFieldList.Tables(0).Rows(intCounter).Item("FieldName")
                lblNew.Text = CStr(dsGetFieldList.Tables(0).Rows(intCounter).Item("Caption"))
                lblNew.TextAlign = ContentAlignment.MiddleRight
                lblNew.AutoSize = True
                lblNew.Location = New System.Drawing.Point(5, intTop + intIncr * intCounter)
                Me.pnlTrans.Controls.Add(lblNew)
                ' Compared in upper case, so the stored type name may use any casing.
                Select Case UCase(dsGetFieldList.Tables(0).Rows(intCounter).Item("FieldDataType").ToString)
                    Case "System.String".ToUpper
                        ' Action E gives an editable text box, D a read-only label, B a bar-code
                        ' field.
                        If dsGetFieldList.Tables(0).Rows(intCounter).Item("Action") = "E" Then

                            txtNew = New TextBox
                            txtNew.Name = CStr(dsGetFieldList.Tables(0).Rows(intCounter).Item("FieldName"))
                            txtNew.BorderStyle = BorderStyle.FixedSingle
                            txtNew.Width = 250
                            txtNew.Location = New System.Drawing.Point(120, intTop + intIncr * intCounter)
                            Me.pnlTrans.Controls.Add(txtNew)
                            ' Only the vehicle registration box is forced to upper case and
                            ' filtered key by key.
                            If dsGetFieldList.Tables(0).Rows(intCounter).Item("FieldName") = "VehicleRegNo" Then
                                txtNew.CharacterCasing = CharacterCasing.Upper
                                AddHandler txtNew.KeyDown, AddressOf ValidateVehicleRegNo
                            End If
                        ElseIf dsGetFieldList.Tables(0).Rows(intCounter).Item("Action") = "D" Then
                            lblEdit = New Label
                            lblEdit.Name = CStr(dsGetFieldList.Tables(0).Rows(intCounter).Item("FieldName"))
                            lblEdit.BorderStyle = BorderStyle.FixedSingle
                            lblEdit.BackColor = Color.WhiteSmoke
                            lblEdit.AutoSize = False
                            lblEdit.Height = 20
                            lblEdit.Width = 250
                            lblEdit.Location = New System.Drawing.Point(120, intTop + intIncr * intCounter)
                            Me.pnlTrans.Controls.Add(lblEdit)
                        ElseIf dsGetFieldList.Tables(0).Rows(intCounter).Item("Action") = "B" Then
                            ' Bar-code mode stacks three controls at one position: a hidden label
                            ' carrying the plain field name, which FillRecords fills and the save
                            ' reads; a hidden prompt that blinks; and the visible BOTH_ text box
                            ' the operator types into.
                            If blnBarCodeCall = True Then
                                'labels for input and display for verification
                                lblStatic = New Label
                                lblStatic.Name = CStr(dsGetFieldList.Tables(0).Rows(intCounter).Item("FieldName"))
                                lblStatic.BorderStyle = BorderStyle.FixedSingle
                                lblStatic.BackColor = Color.WhiteSmoke
                                lblStatic.AutoSize = False
                                lblStatic.Height = 20
                                lblStatic.Width = 250
                                lblStatic.Location = New System.Drawing.Point(120, intTop + intIncr * intCounter)
                                lblStatic.Visible = False
                                Me.pnlTrans.Controls.Add(lblStatic)
                                'Label for prompt and click to enter for verification
                                lnkNew = New LinkLabel
                                ' The VERIFY prefix is what Timer1_Tick looks for when blinking
                                ' this prompt.
                                lnkNew.Name = "VERIFY_" & dsGetFieldList.Tables(0).Rows(intCounter).Item("FieldName")
                                lnkNew.Tag = "PROMPT"
                                lnkNew.Text = "Enter to Verify"
                                lnkNew.AutoSize = True
                                lnkNew.ForeColor = Color.Red
                                lnkNew.Location = New System.Drawing.Point(375, intTop + intIncr * intCounter)
                                lnkNew.Visible = False
                                Me.pnlTrans.Controls.Add(lnkNew)
                                'Text box for input and display for verification
                                txtNew = New TextBox
                                txtNew.Tag = "VERIFY"
                                ' The BOTH_ prefix matches no field name in FillRecords or the
                                ' save, so this box is never filled from the record nor sent to
                                ' the procedure.
                                txtNew.Name = "BOTH_" & dsGetFieldList.Tables(0).Rows(intCounter).Item("FieldName")
                                txtNew.BorderStyle = BorderStyle.FixedSingle
                                txtNew.Width = 250
                                txtNew.Location = New System.Drawing.Point(120, intTop + intIncr * intCounter)
                                Me.pnlTrans.Controls.Add(txtNew)
                                ' Leaving the box triggers the comparison with the stored value.
                                AddHandler txtNew.Leave, AddressOf VerifyDetails
                                ' Save and Print stay off until VerifyDetails accepts the entry.
                                Me.cmdSave.Enabled = False
                                Me.cmdPrint.Enabled = False
                                If dsGetFieldList.Tables(0).Rows(intCounter).Item("FieldName") = "VehicleRegNo" Then
                                    txtNew.CharacterCasing = CharacterCasing.Upper
                                    AddHandler txtNew.KeyDown, AddressOf ValidateVehicleRegNo
                                End If
                            Else
                                'Text box for input and display for verification
                                txtNew = New TextBox
                                ' Without bar-code mode an action B field behaves like an ordinary
                                ' editable box.
                                txtNew.Name = CStr(dsGetFieldList.Tables(0).Rows(intCounter).Item("FieldName"))
                                txtNew.BorderStyle = BorderStyle.FixedSingle
                                txtNew.Width = 250
                                txtNew.Location = New System.Drawing.Point(120, intTop + intIncr * intCounter)
                                Me.pnlTrans.Controls.Add(txtNew)
                                If dsGetFieldList.Tables(0).Rows(intCounter).Item("FieldName") = "VehicleRegNo" Then
                                    txtNew.CharacterCasing = CharacterCasing.Upper
                                    AddHandler txtNew.KeyDown, AddressOf ValidateVehicleRegNo
                                End If
                            End If
                        End If
                    Case "System.DateTime".ToUpper
                        If dsGetFieldList.Tables(0).Rows(intCounter).Item("Action") = "E" Then
                            dtpDate = New DateTimePicker
                            dtpDate.Name = CStr(dsGetFieldList.Tables(0).Rows(intCounter).Item("FieldName"))
                            dtpDate.Format = DateTimePickerFormat.Custom
                            ' Shown day first; the save reformats the value month first.
                            dtpDate.CustomFormat = "dd/MM/yyyy"
                            dtpDate.Location = New System.Drawing.Point(120, intTop + intIncr * intCounter)
                            dtpDate.Width = 100
                            Me.pnlTrans.Controls.Add(dtpDate)
                        ElseIf dsGetFieldList.Tables(0).Rows(intCounter).Item("Action") = "D" Then
                            lblDate = New Label
                            lblDate.Name = CStr(dsGetFieldList.Tables(0).Rows(intCounter).Item("FieldName"))
                            lblDate.BorderStyle = BorderStyle.FixedSingle
                            lblDate.BackColor = Color.WhiteSmoke
                            lblDate.AutoSize = False
                            lblDate.Height = 20
                            lblDate.Location = New System.Drawing.Point(120, intTop + intIncr * intCounter)
                            lblDate.Width = 100
                            Me.pnlTrans.Controls.Add(lblDate)
                        End If
                End Select
            Next

            ' Disposed only when rows came back; an empty result leaves the panel with no fields.
            dsGetFieldList.Dispose()
            dsGetFieldList = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Runs when a BOTH_ box loses focus. It takes the text after the last underscore as the column
    ''' name (BOTH_VehicleRegNo gives VehicleRegNo), reads that column of the current row and
    ''' compares it with what was typed. A match renames the box, enables Save and Print and reloads
    ''' the record; a mismatch shows message H214 and returns focus to the box. If the stored value
    ''' is missing or empty nothing changes and Save stays off.
    ''' </summary>
    Private Sub VerifyDetails(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim strFieldToVerify As String
        Dim objProposed As Object
        Dim objExisting As Object
        strFieldToVerify = CType(sender, TextBox).Name.Substring(CType(sender, TextBox).Name.LastIndexOf("_") + 1)

        ' The column name comes from the control name, which SetFormControls took from
        ' TBL_VehicleFieldList.
        objExisting = clsFuncObj.FindFieldValue("Select " & strFieldToVerify & " From TBL_VehicleTransactionValue Where TranID = " & intRowId, strFieldToVerify)
        If IsNothing(objExisting) = False Then
            If Not Convert.ToString(objExisting) = "" Then
                For Each cntrl As Control In Me.pnlTrans.Controls
                    If cntrl.Name = "BOTH_" & strFieldToVerify Then
                        ' Under Option Compare Text this string comparison ignores case.
                        If Convert.ToString(objExisting) = cntrl.Text Then
                            ' The _VERIFIED suffix stops CheckVerifier finding BOTH_ plus the
                            ' field name, which lets FillRecords carry on past this field.
                            cntrl.Name = "BOTH_" & strFieldToVerify & "_VERIFIED"
                            cmdSave.Enabled = True
                            cmdPrint.Enabled = True

                            'Loading records in control if verification successfull

                            FillRecords()
                        Else
                            MsgBox(clsFuncObj.GetErrorMsg("H214"), MsgBoxStyle.Information + MsgBoxStyle.OkOnly, strGlbApplicationName)
                            cmdSave.Enabled = False
                            cmdPrint.Enabled = False
                            ' Focus returns to the box so the operator can enter the value again.
                            CType(sender, TextBox).Focus()
                            Exit Sub
                        End If
                    End If
                Next
            End If
        End If

    End Sub
    ''' <summary>
    ''' Filters typing in the registration box by switching ReadOnly on KeyDown, which comes before
    ''' the key's character reaches the box. Letters, top-row digits, Backspace and Delete leave it
    ''' writable, while Space, punctuation, numeric-keypad digits and any key held with Alt, Ctrl or
    ''' Shift make it read-only. For example NumPad7 has key code 103, outside both 65 to 91 and 48
    ''' to 57, so it falls to the last branch and is not typed. The state lasts until the next key.
    ''' </summary>
    Private Sub ValidateVehicleRegNo(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = e.Modifiers Then
            CType(sender, TextBox).ReadOnly = True
        Else
            ' Blocks shifted characters and shortcut chords such as Ctrl+V.
            If e.Alt = True Or e.Control = True Or e.Shift = True Then
                CType(sender, TextBox).ReadOnly = True
            Else
                If e.KeyCode = Keys.Enter Then
                    CType(sender, TextBox).ReadOnly = False
                End If
                If e.KeyCode = Keys.Space Then
                    CType(sender, TextBox).ReadOnly = True
                Else
                    If e.KeyCode = Keys.Back Then
                        CType(sender, TextBox).ReadOnly = False
                    Else
                        If e.KeyCode = Keys.Delete Then
                            CType(sender, TextBox).ReadOnly = False
                        Else
                            ' Keys.A to Keys.LWin is 65 to 91: the letters A to Z plus the left
                            ' Windows key.
                            If e.KeyCode >= Keys.A And e.KeyCode <= Keys.LWin Then
                                CType(sender, TextBox).ReadOnly = False
                            Else
                                ' Keys.D0 to Keys.D9 are the top-row digits 48 to 57.
                                If e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9 Then
                                    CType(sender, TextBox).ReadOnly = False
                                Else
                                    CType(sender, TextBox).ReadOnly = True
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' True when the panel still holds a control named BOTH_ plus the given name, that is, a
    ''' bar-code field of that name not yet confirmed; once VerifyDetails adds _VERIFIED the name no
    ''' longer matches. Any exception while scanning gives False.
    ''' </summary>
    Private Function CheckVerifier(ByVal strCtlName As String) As Boolean
        Dim blnCheckVerifier As Boolean = False
        Try
            For Each cntrl As Control In Me.pnlTrans.Controls
                If cntrl.Name = "BOTH_" & strCtlName Then
                    blnCheckVerifier = True
                    Return blnCheckVerifier
                End If
            Next
        Catch ex As Exception
            blnCheckVerifier = False
            Return blnCheckVerifier
        End Try
        blnCheckVerifier = False
        Return blnCheckVerifier
    End Function
    ''' <summary>
    ''' Copies the row with TranID = intRowId into the controls whose names match its columns; if no
    ''' row exists the controls stay as they are. Text boxes and labels take text through NStr,
    ''' labels show dates as dd/MM/yyyy and Status as InSide (1) or CheckedOut (2), and date pickers
    ''' take the date value. Null dates leave the control unchanged.
    ''' </summary>
    Private Sub FillRecords()
        Dim dsData As New DataSet
        dsData = clsFuncObj.GetDataset("Select TranID," & _
                                             "DriverName," & _
                                             "CleanerName," & _
                                             "PartyName," & _
                                             "MaterialDescription," & _
                                             "EntryDate," & _
                                             "EntryTime," & _
                                             "DCNo," & _
                                             "DCDate," & _
                                             "WeighBridgeNo," & _
                                             "VehicleRegNo," & _
                                             "OffLoadingPointNo," & _
                                             "Status " & _
                                             "From TBL_VehicleTransactionValue " & _
                                             "Where TranID = " _
                                             & intRowId)
        If dsData.Tables(0).Rows.Count > 0 Then

            Dim cntrol As New Control
            Dim txtBox As New TextBox
            Dim lblEdit As New Label
            Dim dtpDate As New DateTimePicker

            ' Controls are visited in the order SetFormControls added them, which follows VTF.Seq.
            For Each cntrol In Me.pnlTrans.Controls
                If TypeOf (cntrol) Is TextBox Then
                    txtBox = CType(cntrol, TextBox)

                    ' In bar-code mode the whole fill stops, not just this control, at the first
                    ' control whose field still has an unconfirmed BOTH_ box, and later fields
                    ' stay blank until VerifyDetails calls this again. The hidden label of a
                    ' bar-code field is what triggers this, since its name is the plain field
                    ' name.
                    If blnBarCodeCall = True Then
                        If CheckVerifier(txtBox.Name) = True Then
                            Exit Sub
                        End If
                    End If

                    Select Case UCase(txtBox.Name)
                        Case "DriverName".ToUpper
                            txtBox.Text = clsFuncObj.NStr(dsData.Tables(0).Rows(0).Item("DriverName"))
                        Case "CleanerName".ToUpper
                            txtBox.Text = clsFuncObj.NStr(dsData.Tables(0).Rows(0).Item("CleanerName"))
                        Case "PartyName".ToUpper
                            txtBox.Text = clsFuncObj.NStr(dsData.Tables(0).Rows(0).Item("PartyName"))
                        Case "MaterialDescription".ToUpper
                            txtBox.Text = clsFuncObj.NStr(dsData.Tables(0).Rows(0).Item("MaterialDescription"))
                        Case "EntryTime".ToUpper
                            txtBox.Text = clsFuncObj.NStr(dsData.Tables(0).Rows(0).Item("EntryTime"))
                        Case "DCNo".ToUpper
                            txtBox.Text = clsFuncObj.NStr(dsData.Tables(0).Rows(0).Item("DCNo"))
                        Case "WeighBridgeNo".ToUpper
                            txtBox.Text = clsFuncObj.NStr(dsData.Tables(0).Rows(0).Item("WeighBridgeNo"))
                        Case "VehicleRegNo".ToUpper
                            txtBox.Text = clsFuncObj.NStr(dsData.Tables(0).Rows(0).Item("VehicleRegNo"))
                        Case "OffLoadingPointNo".ToUpper
                            txtBox.Text = clsFuncObj.NStr(dsData.Tables(0).Rows(0).Item("OffLoadingPointNo"))
                    End Select
                End If
                If TypeOf (cntrol) Is Label Then
                    lblEdit = CType(cntrol, Label)

                    If blnBarCodeCall = True Then
                        If CheckVerifier(lblEdit.Name) = True Then
                            Exit Sub
                        End If
                    End If

                    Select Case UCase(lblEdit.Name)
                        Case "DriverName".ToUpper
                            lblEdit.Text = clsFuncObj.NStr(dsData.Tables(0).Rows(0).Item("DriverName"))
                        Case "CleanerName".ToUpper
                            lblEdit.Text = clsFuncObj.NStr(dsData.Tables(0).Rows(0).Item("CleanerName"))
                        Case "PartyName".ToUpper
                            lblEdit.Text = clsFuncObj.NStr(dsData.Tables(0).Rows(0).Item("PartyName"))
                        Case "MaterialDescription".ToUpper
                            lblEdit.Text = clsFuncObj.NStr(dsData.Tables(0).Rows(0).Item("MaterialDescription"))
                        Case "EntryTime".ToUpper
                            lblEdit.Text = clsFuncObj.NStr(dsData.Tables(0).Rows(0).Item("EntryTime"))
                        Case "DCNo".ToUpper
                            lblEdit.Text = clsFuncObj.NStr(dsData.Tables(0).Rows(0).Item("DCNo"))
                        Case "WeighBridgeNo".ToUpper
                            lblEdit.Text = clsFuncObj.NStr(dsData.Tables(0).Rows(0).Item("WeighBridgeNo"))
                        Case "VehicleRegNo".ToUpper
                            lblEdit.Text = clsFuncObj.NStr(dsData.Tables(0).Rows(0).Item("VehicleRegNo"))
                        Case "OffLoadingPointNo".ToUpper
                            lblEdit.Text = clsFuncObj.NStr(dsData.Tables(0).Rows(0).Item("OffLoadingPointNo"))
                        Case "EntryDate".ToUpper
                            If Not IsDBNull(dsData.Tables(0).Rows(0).Item("EntryDate")) Then
                                lblEdit.Text = Format(dsData.Tables(0).Rows(0).Item("EntryDate"), "dd/MM/yyyy")
                            End If

                        Case "DCDate".ToUpper
                            If Not IsDBNull(dsData.Tables(0).Rows(0).Item("DCDate")) Then
                                lblEdit.Text = Format(dsData.Tables(0).Rows(0).Item("DCDate"), "dd/MM/yyyy")
                            End If

                        Case "Status".ToUpper
                            If Not IsDBNull(dsData.Tables(0).Rows(0).Item("Status")) Then
                                ' Val turns the stored value into a number, so anything other than
                                ' 1 or 2 blanks the label.
                                Select Case Val(dsData.Tables(0).Rows(0).Item("Status"))
                                    Case VehicleStatus.InSide
                                        lblEdit.Text = "InSide"
                                    Case VehicleStatus.ChekedOut
                                        lblEdit.Text = "CheckedOut"
                                    Case Else
                                        lblEdit.Text = ""
                                End Select

                            End If
                    End Select
                End If
                If TypeOf (cntrol) Is DateTimePicker Then
                    dtpDate = CType(cntrol, DateTimePicker)

                    If blnBarCodeCall = True Then
                        If CheckVerifier(dtpDate.Name) = True Then
                            Exit Sub
                        End If
                    End If

                    Select Case UCase(dtpDate.Name)
                        Case "EntryDate".ToUpper
                            If Not IsDBNull(dsData.Tables(0).Rows(0).Item("EntryDate")) Then
                                dtpDate.Value = CDate(dsData.Tables(0).Rows(0).Item("EntryDate"))
                            End If
                        Case "DCDate".ToUpper
                            If Not IsDBNull(dsData.Tables(0).Rows(0).Item("DCDate")) Then
                                dtpDate.Value = CDate(dsData.Tables(0).Rows(0).Item("DCDate"))
                            End If
                    End Select
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Takes the form out of the Forms collection before closing; Form_Closed then disposes it.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Forms.Remove(Me)
        Me.Close()
    End Sub
    ''' <summary>
    ''' Returns True for every input, so cmdSave_Click always goes on to build and run the command.
    ''' </summary>
    Private Function ValidateControls() As Boolean

        For Each cntrol As Control In Me.pnlTrans.Controls
        Next
        Return True
    End Function


    ''' <summary>
    ''' Saves through usp_InsertVehicleTransactionValue on the shared connection Cnn. Parameters are
    ''' built from the panel controls by name, one per field, so a field not configured for this
    ''' gate sends no parameter. The procedure answers through output parameters: RETURNVALUE 0
    ''' means saved, -9 means frmErrorMessage holds the text to show, and RETURNID is the row's ID.
    ''' Any exception shows its message, removes the form from Forms and returns without closing it.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click

        Dim blnEntryOk As Boolean
        Dim spInsertTransaction As SqlClient.SqlCommand
        blnEntryOk = ValidateControls()
        If blnEntryOk = True Then

            ' OpenConnection opens Cnn for the command below; it is closed again after a
            ' successful run.
            OpenConnection()
            spInsertTransaction = New SqlClient.SqlCommand("usp_InsertVehicleTransactionValue", Cnn)
            spInsertTransaction.CommandType = CommandType.StoredProcedure

            Try
                With spInsertTransaction.Parameters
                    Dim sParam0 As New System.Data.SqlClient.SqlParameter("@frmErrorMessage", SqlDbType.VarChar, 256)
                    ' Initial values on output parameters are replaced by what the procedure
                    ' returns.
                    sParam0.Value = "-1"
                    sParam0.Direction = ParameterDirection.Output
                    .Add(sParam0)
                    Dim SParam00 As New System.Data.SqlClient.SqlParameter("@RETURNVALUE", SqlDbType.Int, 4)
                    SParam00.Value = 5
                    SParam00.Direction = ParameterDirection.Output
                    .Add(SParam00)
                    Dim SParam01 As New System.Data.SqlClient.SqlParameter("@RETURNID", SqlDbType.Int, 4)
                    SParam01.Value = 5
                    SParam01.Direction = ParameterDirection.Output
                    .Add(SParam01)

                    Dim cntrol As New Control
                    Dim txtbox As New TextBox
                    Dim lblEdit As New Label
                    Dim dtpDate As New DateTimePicker

                    For Each cntrol In Me.pnlTrans.Controls
                        If TypeOf (cntrol) Is TextBox Then
                            txtbox = CType(cntrol, TextBox)

                            Select Case UCase(txtbox.Name)
                                Case "DriverName".ToUpper
                                    ' Every field goes out as VarChar(20), so longer text reaches
                                    ' the procedure cut to that size.
                                    .Add(New SqlParameter("@uspDriverName", SqlDbType.VarChar, 20)).Value = txtbox.Text.Trim
                                Case "CleanerName".ToUpper
                                    .Add(New SqlParameter("@uspCleanerName", SqlDbType.VarChar, 20)).Value = txtbox.Text.Trim
                                Case "PartyName".ToUpper
                                    .Add(New SqlParameter("@uspPartyName", SqlDbType.VarChar, 20)).Value = txtbox.Text.Trim
                                Case "MaterialDescription".ToUpper
                                    .Add(New SqlParameter("@uspMaterialDescription", SqlDbType.VarChar, 20)).Value = txtbox.Text.Trim
                                Case "EntryTime".ToUpper
                                    .Add(New SqlParameter("@uspEntryTime", SqlDbType.VarChar, 20)).Value = txtbox.Text.Trim
                                Case "DCNo".ToUpper
                                    .Add(New SqlParameter("@uspDCNo", SqlDbType.VarChar, 20)).Value = txtbox.Text.Trim
                                Case "WeighBridgeNo".ToUpper
                                    .Add(New SqlParameter("@uspWeighBridgeNo", SqlDbType.VarChar, 20)).Value = txtbox.Text.Trim
                                Case "VehicleRegNo".ToUpper
                                    .Add(New SqlParameter("@uspVehicleRegNo", SqlDbType.VarChar, 20)).Value = txtbox.Text.Trim
                                Case "OffLoadingPointNo".ToUpper
                                    .Add(New SqlParameter("@uspOffLoadingPointNo", SqlDbType.VarChar, 20)).Value = txtbox.Text.Trim
                            End Select
                        End If
                        ' Display labels are read back too; in bar-code mode the hidden label
                        ' named after the field supplies that field's value, loaded by
                        ' FillRecords, while the BOTH_ box itself is ignored.
                        If TypeOf (cntrol) Is Label Then
                            lblEdit = CType(cntrol, Label)
                            Select Case UCase(lblEdit.Name)
                                Case "DriverName".ToUpper
                                    .Add(New SqlParameter("@uspDriverName", SqlDbType.VarChar, 20)).Value = lblEdit.Text.Trim
                                Case "CleanerName".ToUpper
                                    .Add(New SqlParameter("@uspCleanerName", SqlDbType.VarChar, 20)).Value = lblEdit.Text.Trim
                                Case "PartyName".ToUpper
                                    .Add(New SqlParameter("@uspPartyName", SqlDbType.VarChar, 20)).Value = lblEdit.Text.Trim
                                Case "MaterialDescription".ToUpper
                                    .Add(New SqlParameter("@uspMaterialDescription", SqlDbType.VarChar, 20)).Value = lblEdit.Text.Trim
                                Case "EntryTime".ToUpper
                                    .Add(New SqlParameter("@uspEntryTime", SqlDbType.VarChar, 20)).Value = lblEdit.Text.Trim
                                Case "DCNo".ToUpper
                                    .Add(New SqlParameter("@uspDCNo", SqlDbType.VarChar, 20)).Value = lblEdit.Text.Trim
                                Case "WeighBridgeNo".ToUpper
                                    .Add(New SqlParameter("@uspWeighBridgeNo", SqlDbType.VarChar, 20)).Value = lblEdit.Text.Trim
                                Case "VehicleRegNo".ToUpper
                                    .Add(New SqlParameter("@uspVehicleRegNo", SqlDbType.VarChar, 20)).Value = lblEdit.Text.Trim
                                Case "OffLoadingPointNo".ToUpper
                                    .Add(New SqlParameter("@uspOffLoadingPointNo", SqlDbType.VarChar, 20)).Value = lblEdit.Text.Trim
                                Case "EntryDate".ToUpper
                                    ' The label holds dd/MM/yyyy as FillRecords wrote it, and the
                                    ' value is sent month first, so day 25 of month 12 goes out as
                                    ' 12/25/yyyy. An empty label sends "", which the procedure
                                    ' treats as no date.
                                    .Add(New SqlParameter("@uspEntryDate", SqlDbType.VarChar, 20)).Value = If(lblEdit.Text = "", "", Format(Date.ParseExact(lblEdit.Text, "dd/MM/yyyy", Nothing), "MM/dd/yyyy"))
                                Case "DCDate".ToUpper
                                    .Add(New SqlParameter("@uspDCDate", SqlDbType.VarChar, 20)).Value = If(lblEdit.Text = "", "", Format(Date.ParseExact(lblEdit.Text, "dd/MM/yyyy", Nothing), "MM/dd/yyyy"))
                            End Select
                        End If
                        If TypeOf (cntrol) Is DateTimePicker Then
                            dtpDate = CType(cntrol, DateTimePicker)
                            Select Case UCase(dtpDate.Name)
                                Case "EntryDate".ToUpper
                                    ' Date pickers also go out as MM/dd/yyyy text.
                                    .Add(New SqlParameter("@uspEntryDate", SqlDbType.VarChar, 20)).Value = Format(dtpDate.Value, "MM/dd/yyyy")
                                Case "DCDate".ToUpper
                                    .Add(New SqlParameter("@uspDCDate", SqlDbType.VarChar, 20)).Value = Format(dtpDate.Value, "MM/dd/yyyy")
                            End Select
                        End If
                    Next

                    ' With blnNewRec True the TranID is "0" and the mode "A"; otherwise intRowId
                    ' and "M".
                    .Add(New SqlParameter("@uspTranID", SqlDbType.VarChar, 20)).Value = IIf(blnNewRec = True, "0", intRowId)
                    ' intGateID identifies the current gate and is used again for the track row.
                    .Add(New SqlParameter("@uspGateID", SqlDbType.VarChar, 20)).Value = intGateID
                    .Add(New SqlParameter("@frmOperationMode", SqlDbType.VarChar, 4)).Value = IIf(blnNewRec = True, "A", "M")

                End With
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text)
                Forms.Remove(Me)
                Exit Sub
            End Try

            Try
                spInsertTransaction.ExecuteNonQuery()
                Cnn.Close()
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text)
                Forms.Remove(Me)
                Exit Sub
            End Try
        Else
            Exit Sub
        End If

        Dim blnUpdateStatus As Boolean

        Try
            ' Only 0 and -9 are handled; any other return value shows nothing and leaves the form
            ' open.
            If spInsertTransaction.Parameters("@RETURNVALUE").Value = 0 Then
                blnUpdateStatus = True
                If blnPrint = True Or blnNewRec = True Then
                    ' Print and the gate's track row need the saved ID, which for a new row
                    ' exists only after the procedure assigns it.
                    intRowId = CInt(spInsertTransaction.Parameters("@RETURNID").Value)
                End If
                blnNewRec = False
                Forms.Remove(Me)
                Me.Close()
            ElseIf spInsertTransaction.Parameters("@RETURNVALUE").Value = -9 Then
                MsgBox(spInsertTransaction.Parameters("@frmErrorMessage").Value.ToString, MsgBoxStyle.Critical, strGlbApplicationName)
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text)
            Forms.Remove(Me)
            Exit Sub
        End Try
        ' Refreshes the main grid with the same caption and filter criteria that Load used.
        clsProcObj.ShowMainGridFrom(strFormCaption, clsFuncObj.GetFilterCriteria(Me.Text), "")

        Dim ctrl As Object
        For Each ctrl In Forms
        Next
        ctrl = Nothing
        ' Runs only after a save the procedure accepted, adding the gate passage row if it is
        ' missing.
        If blnUpdateStatus Then UpdateVehicleTrack()

    End Sub
    ''' <summary>
    ''' Adds one TBL_VehicleTrack row for intRowId at the current gate, named after the gate's
    ''' GateTransaction and stamped with Now, only if that pair has no row yet, so saving the same
    ''' transaction twice at one gate records one passage. Errors are swallowed, so a failed insert
    ''' shows no message.
    ''' </summary>
    Private Sub UpdateVehicleTrack()
        Dim strGatePassStatus As String
        Try
            If clsFuncObj.FindFieldValue("Select IsNull(count(*),0) as EntryCount From TBL_VehicleTrack Where VHTranID=" & intRowId & " And GateID=" & intGateID, "EntryCount") = 0 Then
                strGatePassStatus = CStr(clsFuncObj.FindFieldValue("Select IsNull(GateTransaction,'') GateTransaction from TBL_Gates Where GateID=" & intGateID, "GateTransaction"))
                ' Now goes into the quoted literal as ISO 8601 text (yyyy-MM-ddTHH:mm:ss), which
                ' the server reads the same whatever the PC's or the server's date format.
                clsProcObj.ExecuteSQL("Insert into TBL_VehicleTrack (VHTranID,GateID,TranName,TranDtTime) values(" & intRowId & "," & intGateID & ",'" & Strings.Replace(strGatePassStatus, "'", "''") & "','" & Format(Now, "s") & "')")
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Deletes the TBL_VehicleTransactionValue row for intRowId; the form's controls and any
    ''' TBL_VehicleTrack rows are left as they are.
    ''' </summary>
    Public Sub DeleteTheRecord()
        clsProcObj.ExecuteSQL("DELETE FROM TBL_VehicleTransactionValue WHERE TranID =" & intRowId)
    End Sub

    ''' <summary>
    ''' KeyPreview is on, so the form sees Enter before the focused control and turns it into Tab to
    ''' move to the next field; leaving a BOTH_ box this way also fires its Leave check.
    ''' </summary>
    Private Sub Frm_VehicleTransactionEntry_KeyDown(ByVal sender As Object, _
    ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send("{TAB}")
        End If
    End Sub

    ''' <summary>
    ''' Saves first so the pass reflects the stored record; Print is then called whatever the save's
    ''' outcome and prints whichever row intRowId names at that point.
    ''' </summary>
    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
        blnPrint = True
        cmdSave_Click(sender, e)
        PrintDoc.Print()

    End Sub

    ''' <summary>
    ''' Hands each page to clsGatePass.PrintVehiclePass with the current intRowId; an error there is
    ''' shown in a message box rather than raised to the caller.
    ''' </summary>
    Private Sub PrintDoc_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDoc.PrintPage
        Dim clsGatePassObj As clsGatePass
        Try
            clsGatePassObj = New clsGatePass
            clsGatePassObj.PrintVehiclePass(intRowId, e, PrintDoc)
        Catch Ex As Exception
            MsgBox(Ex.Message, MsgBoxStyle.Critical, strGlbApplicationName)

        End Try

    End Sub

    ''' <summary>
    ''' Fires every second (Timer1 starts enabled with a 1000 ms interval) and swaps the colour of
    ''' each VERIFY_ prompt between red and blue so it blinks. The length test keeps Substring from
    ''' throwing on short names such as DCNo, which has four characters. Under Option Compare Text
    ''' the prefix match ignores case.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        For Each ctrl As Control In pnlTrans.Controls
            If ctrl.Name.Length >= 6 Then
                If ctrl.Name.Substring(0, 6) = "VERIFY" Then
                    If Object.Equals(ctrl.ForeColor, Color.Blue) = True Then
                        ctrl.ForeColor = Color.Red
                    Else
                        ctrl.ForeColor = Color.Blue
                    End If
                End If
            End If
        Next
    End Sub

    Private Sub Form_Closed(ByVal sender As Object, _
                            ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Disposing the form also disposes the controls built at run time, since they belong to
        ' pnlTrans.
        DisposeWhenClosed(Me)
    End Sub

End Class
