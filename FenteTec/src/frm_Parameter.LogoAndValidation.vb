Option Compare Text
Partial Public Class frm_Parameter
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "

#End Region

    Private Sub mnuInsertLogo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuInsertLogo.Click
        Try
            openLogo.Filter = "Pictures Files(*.bmp;*.gif;*.jpg;*.jpeg;*.png)|*.bmp;*.gif;*.jpg;*.jpeg;*.png"
            If openLogo.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' Image.FromFile keeps the chosen file open until the image is disposed.
                Dim imgOld As Image = PicLogo.Image
                PicLogo.Image = Image.FromFile(openLogo.FileName)
                If imgOld IsNot Nothing Then imgOld.Dispose()
            End If
        Catch ex As Exception
            ' A file that cannot be read as a picture is reported here, and the current logo stays
            ' as it was.
            MsgBox(ex.Message, MsgBoxStyle.Information, Me.Text)
        End Try

    End Sub

    Private Sub mnuRemoveLogo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRemoveLogo.Click
        If PicLogo.Image Is Nothing = False Then
            ' Disposing before clearing releases the image and the file it was loaded from.
            PicLogo.Image.Dispose()
            PicLogo.Image = Nothing
        End If

    End Sub

    Private Function ValidateControls() As Boolean
        Dim blnValid As Boolean

        ' Trim turns whitespace-only text into "", so "   " counts as missing.
        blnValid = Trim(Me.txtCompanyName.Text) = "" Or IsDBNull(Trim(Me.txtCompanyName.Text))
        If blnValid = True Then
            MsgBox(clsFuncObj.GetErrorMsg("E09"), MsgBoxStyle.Information, strGlbApplicationName)
            Me.txtCompanyName.Focus()
            ' Exit Function returns the default False, so the check fails with focus left on the
            ' empty field.
            Exit Function
        End If

        blnValid = Trim(Me.txtCompanyAddress.Text) = "" Or IsDBNull(Trim(Me.txtCompanyAddress.Text))
        If blnValid = True Then
            MsgBox(clsFuncObj.GetErrorMsg("E34"), MsgBoxStyle.Information, Me.Text)
            Me.txtCompanyAddress.Focus()
            Exit Function
        End If

        ' Reached only when both fields hold non-blank text.
        Return True
    End Function

End Class
