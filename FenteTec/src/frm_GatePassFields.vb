''' <summary>
''' Shows the fields of one gate-pass format and lets the user edit the format's name and image
''' path. Id must be set before the form loads, because Load calls LoadData, which fills the grid
''' with the format's field rows and fills DsGPFormat with the format's own row. It then binds both
''' text boxes to that row. Double-clicking a row opens the field editor modally and reloads
''' afterwards. Set Image and the bound boxes change DsGPFormat, and Save writes it back only when
''' it holds changes.
''' </summary>
Public Class frm_GatePassFields
    Private blnAllowModify As Boolean
    Private intId As Integer
    Private clsProc As New clsProcedures
    Private clsFunc As New clsFunctions
    Private intFieldId As Integer
    Private DsGPFormat As New DataSet

    Private Sub frm_GatePassFields_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim blnIsSystem As Boolean
        ' UCase makes the check case-insensitive; any other user sees the name and image boxes
        ' disabled and Set Image hidden.
        If UCase(strCurrentUser) = "SYSTEM" Then
            blnIsSystem = True
        Else
            blnIsSystem = False
        End If
        btnSetImage.Visible = blnIsSystem
        txtFormatName.Enabled = blnIsSystem
        txtImagePath.Enabled = blnIsSystem

        LoadData()
        pctPreview.Visible = False
    End Sub
    Private Sub LoadData()
        Try
            DsGPFormat = New DataSet
            Dim strSql As String
            ' Each detail row of this format appears even without a master row, since the join is
            ' left from the details. A custom field shows "Custom:" plus its modified label, and a
            ' non-empty modified label replaces the master label. Missing print flags become 0 and
            ' missing content becomes empty text. Column 0 is FieldID, which the double-click
            ' handler reads.
            strSql = "Select DET.FieldID,(Case When DET.IsCustom=1 then 'Custom:' + IsNull(DET.modifiedLabel,'') Else FM.FieldName END) As FieldName,IsNull(DET.PrintField,0) As PrintField,(Case When IsNull(Det.ModifiedLabel,'')<>'' Then Det.ModifiedLabel Else FM.Label End) As Label,IsNull(Det.PrintLabel,0) As PrintLabel,FM.Content As HasContent,IsNull(Det.ModifiedContent,'') As Content " & _
                " FROM (Select * From TBL_GatePassFields where GatePassID=" & intId & ") As Det " & _
                " LEFT JOIN TBL_GatePassFieldsList As FM On FM.FieldID=DET.FieldID "
            clsProc.FillGrid(dtgGPFields, strSql)

            DsGPFormat = clsFunc.GetDataset("Select * From TBL_GatePass where GatePassID=" & intId)

            ' DsGPFormat is a new object on every load, so the old bindings are cleared; a second
            ' binding on Text would otherwise be rejected.
            txtFormatName.DataBindings.Clear()
            txtFormatName.DataBindings.Add("Text", DsGPFormat.Tables(0), "GatePassName")

            txtImagePath.DataBindings.Clear()
            txtImagePath.DataBindings.Add("Text", DsGPFormat.Tables(0), "ImagePath")
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.OkOnly, strGlbApplicationName)
        End Try
    End Sub

    Public WriteOnly Property AllowModify() As Boolean
        Set(ByVal Value As Boolean)
            blnAllowModify = Value
        End Set
    End Property
    Public WriteOnly Property Id() As Integer
        Set(ByVal Value As Integer)
            intId = Value
        End Set
    End Property

    Private Sub dtgGPFields_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dtgGPFields.CellDoubleClick
        ' A negative row index means the header row was double-clicked.
        If e.RowIndex < 0 Then
            Exit Sub
        End If
        intFieldId = dtgGPFields.Item(0, e.RowIndex).Value
        Dim frmFieldEdit As New frm_FieldEdit
        frmFieldEdit.GatepassId = intId
        frmFieldEdit.FieldId = intFieldId
        AddOwnedForm(frmFieldEdit)
        frmFieldEdit.ShowDialog()
        ' Reloading replaces DsGPFormat, so name or image edits made before the double-click and
        ' not yet saved are dropped.
        LoadData()

    End Sub


    Private Sub btnSetImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetImage.Click
        Try
            OpenDialog.Filter = "Pictures Files(*.bmp;*.gif;*.jpg;*.jpeg;*.jpe)|*.bmp;*.gif;*.jpg;*.jpeg;*.jpe"
            If OpenDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' A file under the application folder is stored relative to it, e.g.
                ' C:\App\Img\pass.jpg with StartupPath C:\App becomes Img\pass.jpg.
                txtImagePath.Text = Replace(OpenDialog.FileName, Application.StartupPath & "\", "")
                If DsGPFormat.Tables(0).Rows.Count > 0 Then
                    ' Writing the row directly marks DsGPFormat as changed, which Save checks.
                    DsGPFormat.Tables(0).Rows(0).Item("ImagePath") = txtImagePath.Text
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, Text)
        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If Trim(txtFormatName.Text) = "" Then
            MsgBox(clsFunc.GetErrorMsg("H205"), MsgBoxStyle.Information, strGlbApplicationName)
            txtFormatName.Focus()
        Else
            Me.BindingContext(DsGPFormat.Tables(0)).EndCurrentEdit()
            If DsGPFormat.HasChanges Then
                ' The command builder derives the update from this same single-table select, using
                ' the table's primary key.
                Dim sadp As New SqlClient.SqlDataAdapter("Select * From TBL_GatePass where GatePassID=" & intId, Cnn)
                Dim cbuilder As New SqlClient.SqlCommandBuilder(sadp)
                sadp.Update(DsGPFormat)
            End If
            Me.Close()
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        If pctPreview.Visible = True Then
            pctPreview.Visible = False
            dtgGPFields.BringToFront()
            btnPreview.Text = "Preview"
        Else
            ' The stored path is joined to the application folder. If the path is null or the file
            ' is missing, any earlier image stays in the box, which is shown anyway.
            If Not IsDBNull(DsGPFormat.Tables(0).Rows(0).Item("ImagePath")) Then
                If IO.File.Exists(Application.StartupPath & "\" & DsGPFormat.Tables(0).Rows(0).Item("ImagePath")) Then
                    If pctPreview.Image IsNot Nothing Then pctPreview.Image.Dispose()
                    pctPreview.Image = Image.FromFile(Application.StartupPath & "\" & DsGPFormat.Tables(0).Rows(0).Item("ImagePath"))
                End If
            End If
            pctPreview.Visible = True
            pctPreview.BringToFront()
            btnPreview.Text = "Hide"
        End If
    End Sub

    Private Sub Form_Closed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        DisposeWhenClosed(Me)
    End Sub
End Class
