''' <summary>
''' Pass lookup dialog whose only state is the two helper objects; every completed path ends with
''' Me.Close and its disposal, so the dialog is used once per scan.
''' </summary>
Public Class frm_Barcode
    Dim clsFuncObj As New clsFunctions
    Dim clsProcObj As New clsProcedures
    ''' <summary>
    ''' Branches on the exact combo text: "Visitor Check Out" and "Vehicle Check Out" match the
    ''' strings added in Load, and any other text, including the gate's own transaction name or an
    ''' empty combo, opens the vehicle entry for editing.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        Try
            Dim intRecCnt As Long
            Dim strStatusMsg As String
            Dim intRowID As Integer
            Dim strRegNo As String
            If ValidateControls() = True Then
                ' The Long is filled by implicit conversion of the trimmed text, which
                ' ValidateControls has already found to be a whole number that fits a Long.
                intRecCnt = Trim(txtVisitorNo.Text)
                If cmbTransaction.Text = "Visitor Check Out" Then
                    ' The update first checks that the transaction exists, so the confirmation
                    ' below is shown only when a row matches; the stored time comes from
                    ' GetServerTime.
                    If clsFuncObj.getRecordCount("select Count(*) From tbl_Transaction Where TranId = " & intRecCnt) > 0 Then
                        Call clsProcObj.ExecuteSQL("Update tbl_Transaction set OutTime = '" & GetServerTime.ToString("hh:mm:ss tt") & "',VisitorStatusId = 29,ExitGate=" & intGateID & " where TranId = " & intRecCnt)
                        strStatusMsg = clsFuncObj.FindFieldValue("Select VisitorName from tbl_visitormaster VM, tbl_Transaction TR where VM.VisitorId = TR.visitorId and TR.TranId = " & intRecCnt, "VisitorName")
                        ' The displayed time is the local clock, not the server time written by the
                        ' update above.
                        MsgBox("Out time is posted for " & strStatusMsg & " at " & Format(Now, "hh:mm:ss tt"), MsgBoxStyle.Information, strGlbApplicationName)
                    Else
                        MsgBox("No visitor entry was found with this number.", MsgBoxStyle.Information, strGlbApplicationName)
                    End If
                ElseIf cmbTransaction.Text = "Vehicle Check Out" Then
                    strRegNo = ""
                    intRowID = 0
                    ' A result of 0 from this lookup sends control to the E200 message, and
                    ' nothing is changed.
                    intRowID = clsFuncObj.FindFieldValue("Select TranID from TBL_VehicleTransactionValue Where TranId = " & intRecCnt, "TranID")
                    If intRowID <> 0 Then
                        ' Status 2 is the value the edit branch treats as checked out, so once
                        ' this runs the transaction can no longer be opened for editing.
                        Call clsProcObj.ExecuteSQL("Update TBL_VehicleTransactionValue set CheckOutDtTime = '" & Format(Now, "MM/dd/yyyy hh:mm:ss tt") & "',Status = " & 2 & " Where TranId = " & intRecCnt)
                        ' The exit track row is inserted only when none exists for this
                        ' transaction at this gate, so a second checkout at the same gate
                        ' refreshes CheckOutDtTime but adds no duplicate track row.
                        If clsFuncObj.FindFieldValue("Select IsNull(count(*),0) as EntryCount From TBL_VehicleTrack Where VHTranID=" & intRecCnt & " And GateID=" & intGateID & " And TranName='Vehicle Exit'", "EntryCount") = 0 Then
                            Dim strGateName As String = clsFuncObj.FindFieldValue("Select IsNull(GateTransaction,'') GateTransaction from TBL_Gates Where GateID=" & intGateID, "GateTransaction")
                            Call clsProcObj.ExecuteSQL("Insert into TBL_VehicleTrack (VHTranID,GateID,TranName,TranDtTime) values(" & intRecCnt & "," & intGateID & ",'Vehicle Exit','" & Format(Now, "MM/dd/yyyy hh:mm tt") & "')")
                        End If
                        strRegNo = clsFuncObj.FindFieldValue("Select VehicleRegNo from TBL_VehicleTransactionValue Where TranId = " & intRecCnt, "VehicleRegNo")
                        MsgBox("Vehicle RegNo: " & strRegNo & " checked out at" & Format(Now, "MM/dd/yyyy hh:mm:ss tt"), MsgBoxStyle.Information, strGlbApplicationName)
                    Else
                        MsgBox(clsFuncObj.GetErrorMsg("E200"), MsgBoxStyle.Information, strGlbApplicationName)
                    End If
                Else
                    Dim intStatus As Object
                    intStatus = clsFuncObj.FindFieldValue("Select Status From TBL_VehicleTransactionValue Where TranID = " & intRecCnt, "Status")
                    ' A DBNull status lets the record open for editing; only a status equal to 2
                    ' blocks it.
                    If Not IsDBNull(intStatus) Then
                        If Convert.ToInt32(intStatus) = 2 Then
                            MsgBox("Selected Vehicle is Checked out." & vbCrLf & "Record cannot be modified.", MsgBoxStyle.Information, strGlbApplicationName)
                            DisposeWhenClosed(Me)
                            Me.Close()
                            ' Exit Sub skips the Close at the end of the Try, so the form is
                            ' closed once.
                            Exit Sub
                        End If
                    End If
                    ' The flags are set before Show, so they are already in place when the entry
                    ' form raises its Load event.
                    Dim objFrmGatePassValue As New Frm_VehicleTransactionEntry
                    objFrmGatePassValue.intRowId = intRecCnt
                    objFrmGatePassValue.blnNewRec = False
                    objFrmGatePassValue.blnBarCodeCall = True
                    objFrmGatePassValue.blnAllowModify = True
                    objFrmGatePassValue.strFormCaption = cmbTransaction.Text
                    objFrmGatePassValue.Show()
                End If
                ' Reached only after validation passed, so an empty or non-numeric entry leaves
                ' the dialog open for another try. Closed, not only disposed: under Mono only
                ' closing gives the main window back.
                DisposeWhenClosed(Me)
                Me.Close()
            End If
        Catch ex As Exception
            ' Any failure is shown as a message and leaves the dialog open.
            MsgBox(ex.Message, MsgBoxStyle.Critical, strGlbApplicationName)
        End Try
    End Sub
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Dispose()
    End Sub
    ''' <summary>
    ''' A six-character entry starts the blinking label and makes the box read-only, so further
    ''' scanner input cannot append to the number; Ok is enabled whenever the text is non-empty.
    ''' </summary>
    Private Sub txtVisitorNo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtVisitorNo.TextChanged
        If txtVisitorNo.Text.Length() = 6 Then
            Timer1.Enabled = True
            lblTitle.Visible = True
            txtVisitorNo.ReadOnly = True
        End If
        If txtVisitorNo.Text = "" Then
            cmdOk.Enabled = False
        Else
            cmdOk.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Returns True unless the text is blank after trimming (H201) or is not a whole number (H202);
    ''' in the second case the box is cleared for a rescan. A refused entry leaves the box writable
    ''' again.
    ''' </summary>
    Private Function ValidateControls() As Boolean
        ValidateControls = True
        If Trim(txtVisitorNo.Text) = "" Then
            MsgBox(clsFuncObj.GetErrorMsg("H201"), MsgBoxStyle.Information, strGlbApplicationName)
            txtVisitorNo.Focus()
            ValidateControls = False
        ElseIf Not Long.TryParse(txtVisitorNo.Text, Nothing) Then
            MsgBox(clsFuncObj.GetErrorMsg("H202"), MsgBoxStyle.Information, strGlbApplicationName)
            txtVisitorNo.Clear()
            txtVisitorNo.Focus()
            ValidateControls = False
        End If
        If Not ValidateControls Then txtVisitorNo.ReadOnly = False
    End Function

    ''' <summary>
    ''' Builds the combo in a fixed order. For example, at a gate whose type is not ENTRY and which
    ''' has three TBL_GateTransaction rows, the items are the gate's GateTransaction text, then
    ''' "Vehicle Check Out", then "Visitor Check Out", and the first item is selected. When
    ''' GateTransaction is null, the combo stays empty.
    ''' </summary>
    Private Sub frm_Barcode_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim intTransactionType As Object
            txtVisitorNo.Text = ""
            intTransactionType = clsFuncObj.FindFieldValue("SELECT GateTransaction FROM TBL_Gates WHERE GateID = " & intGateID, "GateTransaction")
            If Not IsNothing(intTransactionType) And Not IsDBNull(intTransactionType) Then
                cmbTransaction.Items.Clear()
                cmbTransaction.Items.Add(Convert.ToString(intTransactionType))
                Dim strGateType As String
                strGateType = clsFuncObj.FindFieldValue("SELECT GateType FROM TBL_Gates WHERE GateID = " & intGateID, "GateType")
                ' UCase makes the ENTRY comparison case-insensitive.
                If Not UCase(strGateType) = "ENTRY" Then
                    cmbTransaction.Items.Add("Vehicle Check Out")
                End If
                Dim intSchedulingCnt As Integer
                intSchedulingCnt = 0
                intSchedulingCnt = clsFuncObj.getRecordCount("select Count(*) From TBL_GateTransaction Where GateID =" & intGateID)
                If intSchedulingCnt > 0 Then
                    cmbTransaction.Items.Add("Visitor Check Out")
                End If
                If cmbTransaction.Items.Count > 0 Then
                    cmbTransaction.SelectedIndex = 0
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, strGlbApplicationName)
        End Try
    End Sub

    ''' <summary>
    ''' With the designer's 1000 ms interval, the label alternates between red and blue each second;
    ''' the first tick sets it to blue unless it is already blue.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If lblTitle.ForeColor = Color.Blue Then
            lblTitle.ForeColor = Color.Red
        Else
            lblTitle.ForeColor = Color.Blue
        End If

    End Sub
End Class
