Public Class frm_select_site

    Dim clsProcObj As New clsProcedures
    Private Sub frm_select_site_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub

    Private Sub frm_select_site_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The union adds a ' <Select> ' placeholder row with id -1. The next line preselects it.
        clsProcObj.PopulateComboBox(CMBSite, "Select Distinct CategoryName,CategoryId from tbl_Categories where categorytype = 'Site'  Union all Select ' <Select> ',-1  order by CategoryName ", "CategoryName", "CategoryId")
        CMBSite.SelectedValue = -1
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' The placeholder (-1), or any id of zero or less, is rejected. The form then stays open.
        If CMBSite.SelectedValue <= 0 Then
            MsgBox("Select Site.", MsgBoxStyle.Information, Me.Text)
            Exit Sub
        End If
        ' The chosen id goes into GI_Temp_SiteID before the form closes. Closing then disposes the
        ' form through FormClosing.
        GI_Temp_SiteID = CInt(CMBSite.SelectedValue)
        Me.Close()
    End Sub
End Class
