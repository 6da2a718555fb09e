''' <summary>
''' Loads one gate pass field's settings by field id and gate pass id, shows them, and writes the
''' user's choices back through a stored procedure. Callers must set FieldId and GatepassId before
''' the form loads, because Load reads both ids and Save sends them unchanged. Load and Save each
''' open the shared connection Cnn and close it in their Finally blocks, so no connection stays open
''' between them. The default label and description are shown in read-only labels; only the two
''' checkboxes and the two manual text boxes are saved.
''' </summary>
Public Class frm_FieldEdit
    Dim intFieldId As Integer
    Dim intGatepassid As Integer
    Dim mCommand As SqlClient.SqlCommand
    Dim dr As SqlClient.SqlDataReader

    Public WriteOnly Property FieldId() As Integer
        Set(ByVal Value As Integer)
            intFieldId = Value
        End Set
    End Property
    Public WriteOnly Property GatepassId() As Integer
        Set(ByVal Value As Integer)
            intGatepassid = Value
        End Set
    End Property

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub frm_FieldEdit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CALVAVEXLib.OpenConnection()

        ' The right join keeps the field-list row even when this gate pass has no saved settings
        ' for the field; the isnull calls then turn the missing print flags into 0, so both boxes
        ' come up unchecked, and the null manual texts show as empty.
        Dim strsql As String = "select Fieldname ,label,contentdesc,noofcharsallowed,isnull(printfield,0)PrintField,isnull(printLabel,0)PrintLabel,modifiedlabel,modifiedcontent from TBL_GatePassFields GF Right join TBL_GatePassFieldslist GL on gf.fieldid=gl.fieldid and gf.gatepassid=@gatepassid where GL.fieldid=@fieldid"

        mCommand = New SqlClient.SqlCommand(strsql, Cnn)
        mCommand.CommandType = CommandType.Text
        mCommand.Parameters.Add("@gatepassid", SqlDbType.VarChar).Value = CStr(intGatepassid)
        mCommand.Parameters.Add("@fieldid", SqlDbType.VarChar).Value = CStr(intFieldId)
        Try
            ' CloseConnection makes closing the reader also close Cnn; the explicit Cnn.Close in
            ' Finally covers the case where no reader was created.
            dr = mCommand.ExecuteReader(CommandBehavior.CloseConnection)
            ' With no matching row, the controls keep their designer defaults.
            If dr.HasRows Then
                dr.Read()
                txtField.Text = dr.Item("fieldname")
                chkPrint.Checked = IIf(dr.Item("printfield") = True, True, False)
                chkLabel.Checked = IIf(dr.Item("printLabel") = True, True, False)
                txtLabel.Text = IIf(IsDBNull(dr.Item("Label")), "", dr.Item("Label"))
                txtContentDesc.Text = IIf(IsDBNull(dr.Item("contentDesc")), "", dr.Item("contentDesc"))
                txtModifiedLabel.Text = IIf(IsDBNull(dr.Item("Modifiedlabel")), "", dr.Item("Modifiedlabel"))
                txtModifiedcontentDesc.Text = IIf(IsDBNull(dr.Item("ModifiedContent")), "", dr.Item("ModifiedContent"))
                ' A positive character limit caps the manual label box; for example, 30 stops
                ' typing at 30 characters, while null or 0 leaves MaxLength at 0, which the
                ' TextBox treats as no limit.
                If IIf(IsDBNull(dr.Item("noofcharsallowed")), 0, dr.Item("noofcharsallowed")) > 0 Then
                    txtModifiedLabel.MaxLength = dr.Item("noofcharsallowed")
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical, strGlbApplicationName)
        Finally
            If Not dr Is Nothing AndAlso Not dr.IsClosed Then
                dr.Close()
            End If
            Cnn.Close()
        End Try
    End Sub

    Private Function ValidateControls() As Boolean

        Return True
    End Function

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If ValidateControls() = False Then Exit Sub
        OpenConnection()
        Dim cmd As New SqlClient.SqlCommand("usp_UpdateGatePassField", Cnn)
        cmd.CommandType = CommandType.StoredProcedure
        Try
            With cmd.Parameters
                Dim myparam As SqlClient.SqlParameter
                ' Stored procedure parameters are matched by name, so these names must match those
                ' declared by usp_UpdateGatePassField.
                myparam = New SqlClient.SqlParameter("@fieldid", SqlDbType.Int, 4)
                myparam.Value = intFieldId
                .Add(myparam)
                myparam = New SqlClient.SqlParameter("@Gateid", SqlDbType.Int, 4)
                myparam.Value = intGatepassid
                .Add(myparam)
                myparam = New SqlClient.SqlParameter("@print", SqlDbType.Bit)
                myparam.Value = IIf(chkPrint.Checked = True, True, False)
                .Add(myparam)
                myparam = New SqlClient.SqlParameter("@printLabel", SqlDbType.Bit)
                myparam.Value = IIf(chkLabel.Checked = True, True, False)
                .Add(myparam)
                ' An input string longer than the size of 50 is cut to 50 characters when it is
                ' sent.
                myparam = New SqlClient.SqlParameter("@mLabel", SqlDbType.VarChar, 50)
                myparam.Value = txtModifiedLabel.Text
                .Add(myparam)
                myparam = New SqlClient.SqlParameter("@mContent", SqlDbType.VarChar, 1000)
                myparam.Value = txtModifiedcontentDesc.Text
                .Add(myparam)
                cmd.ExecuteNonQuery()
                ' The form closes only after the update succeeds; on an error the message shows
                ' and the form stays open.
                Me.Close()
            End With
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text)
        Finally
            Cnn.Close()
        End Try
    End Sub
End Class
