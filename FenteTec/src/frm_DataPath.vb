''' <summary>
''' Asks for the database server, user and password, and writes them to GatePass.ini through
''' WriteToINIFile. Shown by frm_Enter.CheckDatabase when GatePass.ini is missing, and from
''' Settings > Data Connection (blnCallByUser).
''' </summary>
Public Class frm_DataPath
    Public blnCallByUser As Boolean

    ''' <summary>
    ''' Nothing is written until the server lets the given user in: until then the window stays
    ''' open after the program's server message (Cancel there ends the program, as it says).
    ''' On a first run the ini's last line is True, so CheckDatabase installs the database, and
    ''' FirstRun is set until it has.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If Trim(txtServerName.Text) = "" Or Trim(txtUserID.Text) = "" Then
            MsgBox("Enter the database server and the user id.", MsgBoxStyle.Information, strGlbApplicationName)
            txtServerName.Focus()
            Exit Sub
        End If
        Try
            Dim cnnServer As New SqlClient.SqlConnection("data source=" & Trim(txtServerName.Text) & ";User ID=" & Trim(txtUserID.Text) & ";Password=" & Trim(txtPassword.Text) & ";initial catalog=Master")
            cnnServer.Open()
            cnnServer.Close()
        Catch ex As Exception
            If MsgBox(strServerAndConnectionErrorMsg, MsgBoxStyle.RetryCancel, strGlbApplicationName) <> MsgBoxResult.Retry Then End
            txtPassword.Focus()
            Exit Sub
        End Try
        WriteToINIFile(Trim(txtUserID.Text), txtPassword.Text, Trim(txtServerName.Text), Not blnCallByUser)
        If Not blnCallByUser Then FirstRun = True
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
End Class
